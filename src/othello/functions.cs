using System;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Audio;
using Microsoft.Devices;
using System.Xml.Serialization;
using System.IO;
using System.IO.IsolatedStorage;
using System.Windows;

namespace Othello
{
    //Ustawienia
    public static class Settings
    {
        //Zmienna odpowiedzialna za to czy dzwiek ma buc wlaczony czy nie
        public static bool muzyka_decyzja = true;
        //Zmienna odpowiedzialna za to czy wibracja ma buc wlaczona czy nie     
        public static bool wibracja_decyzja = true;
        //Zmienna odpowiedzialna za to czy w PvP to Gracz 1 i Gracz 2 ma byc na stronie GameOver
        public static bool who_game = true;
        //Zmienna odpowiedzialna za to czy w PvC to Gracz 1 i Komputer ma byc na stronie GameOver
        public static bool who_first = true;
        //Zmienna odpowiedzialna za to czy wartosci powinny byc odczytane ponownie z pliku w pamieci
        public static bool actual = true;
        //Zmienna odpowiedzialna za to czy plik w pamieci powinien byc odczytany
        public static bool odczyt_d = true;
        //Zmienna odpowiedzialna za to czy to tryb PvP czy tryb PvC
        public static bool komputer = false;
    }

    /// <summary>
    /// Instance helpers for vibration and sound; saving and loading are static and work on Settings
    /// and a single XML file.
    /// </summary>
    public class functions
    {
        //Funkcja odtswarzajaca wibracje
        public void play_wibracja()
        {
            // Each call vibrates for one second.
            VibrateController.Default.Start(TimeSpan.FromMilliseconds(1000));
        }
        //Funkcja odtwarzajaca dzwiek
        public void play_sound()
        {
            Stream srteamR = TitleContainer.OpenStream("menu.wav");
            SoundEffect effect = SoundEffect.FromStream(srteamR);
            srteamR.Dispose();
            // XNA audio inside a Silverlight app needs the framework dispatcher pumped before a
            // sound plays, otherwise Play throws.
            FrameworkDispatcher.Update();
            effect.Play();
        }
        //Funkfcja zapisujaca w zmiennej w tym przypadku isofile "ustawienia" zmienne z settingsa
        public static void save_1()
        {
            // Only five flags go to the file; komputer and odczyt_d are not stored.
            string isofilename = "xml_save_othello.xml";
            save_dane s = new save_dane();

            s.m_d = Settings.muzyka_decyzja;
            s.a = Settings.actual;
            s.w_g = Settings.who_game;
            s.w_f = Settings.who_first;
            s.w_d = Settings.wibracja_decyzja;

            save(isofilename, s);
        }
        //Funkcja odczytujaca plik znajdujacy sie pod sciezka isofilename
        public static save_dane odczyt(string isofilename)
        {
            // If the file does not exist, cannot be read as XML or storage fails, this empty object is
            // returned and every flag reads false, not the true values Settings starts with.
            save_dane settingss = new save_dane();
            try
            {
                using (var isoStore = IsolatedStorageFile.GetUserStoreForApplication())
                {
                    //Sprawdz czy plik istnieje
                    if (isoStore.FileExists(isofilename))
                    {
                        using (StreamReader read = new StreamReader(isoStore.OpenFile(isofilename, FileMode.Open)))
                        {
                            XmlSerializer xmlS = new XmlSerializer(typeof(save_dane));
                            settingss = xmlS.Deserialize(read) as save_dane;
                        }
                    }
                }
            }
            catch (IsolatedStorageException StorEx)
            {
                // Storage errors are shown to the user instead of being thrown to the caller.
                MessageBox.Show(StorEx.Message);
            }
            catch (InvalidOperationException XmlEx)
            {
                // A truncated or corrupt file is shown the same way.
                MessageBox.Show(XmlEx.Message);
            }
            return settingss;
        }
        //Funkcja zapisujaca dane pobrane z settingsa do pliku w pamieci
        public static void save(string isofilename, save_dane s)
        {
            try
            {
                using (var isoStore = IsolatedStorageFile.GetUserStoreForApplication())
                {
                    //Sprawdz czy plik istnieje 
                    if (isoStore.FileExists(isofilename))
                    {
                        // The old file is removed first so the new one holds only the freshly
                        // written XML.
                        isoStore.DeleteFile(isofilename);
                    }
                    //Stworzenie nowego pliku
                    using (IsolatedStorageFileStream stream = isoStore.CreateFile(isofilename))
                    {
                        //Zapisz dane do pliku
                        XmlSerializer xmlS = new XmlSerializer(typeof(save_dane));
                        xmlS.Serialize(stream, s);
                    }
                }
            }
            catch (IsolatedStorageException StorEx)
            {
                MessageBox.Show(StorEx.Message);
            }
        }
    }

    /// <summary>
    /// XmlSerializer writes these public get/set properties as elements named after them; after a
    /// rename an older file no longer fills that property and it stays false.
    /// </summary>
    public class save_dane
    {
        public bool m_d { get; set; }
        public bool w_d { get; set; }
        public bool w_g { get; set; }
        public bool w_f { get; set; }
        public bool a { get; set; }
    }

}
