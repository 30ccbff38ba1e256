using System.Windows;
using Microsoft.Phone.Controls;
using Microsoft.Devices;
using Microsoft.Xna.Framework;
using Microsoft.Xna.Framework.Audio;
using System.IO.IsolatedStorage;
using System.Xml.Serialization;
using System.Windows.Controls;


namespace Othello
{
    public partial class ustawienia : PhoneApplicationPage
    {
        /// <summary>
        /// Copies Settings into the controls. Setting IsChecked from code does not raise Click, so
        /// nothing is saved while the page is built.
        /// </summary>
        public ustawienia()
        {
            InitializeComponent();

            //Jezeli muzyka_decyzja = true wtedy muzyka ma odopwiedziec true i odwrotnie dla false
            if (Settings.muzyka_decyzja == true)
            {
                muzyka.IsChecked = true;
            }
            else
            {
                muzyka.IsChecked = false;
            }
            //To samo co do muzyki
            if (Settings.wibracja_decyzja == true)
            {
                wibracja.IsChecked = true;
            }
            else
            {
                wibracja.IsChecked = false;
            }
            //Jezeli PvP jest aktualnie uruchomiony zmienne gracz 1, gracz 2, komputer zostaja zmienione na gracz 1, gracz 2
            //i zaznaczony zostaje gracz 1
            if (Settings.who_game == false)
            {
                gracz_wg.IsChecked = true;
                gracz_wf.Content = "Gracz 1";
                komputer_wf.Content = "Gracz 2";
            }
            //Jezeli PvC jest aktualnie uruchomiony zmienne gracz 1, gracz 2, komputer zostaja zmienione na gracz i komputer
            //i zaznaczony zostaje komputer 
            else
            {
                gracz_wf.Content = "Gracz";
                komputer_wf.Content = "Komputer";
                komputer_wg.IsChecked = true;
            }
            //Ustawia aktualna zmienna (gracz/komputer) na zaznaczenie
            if (Settings.who_first == false)
            {
                gracz_wf.IsChecked = true;
            }
            else
            {
                komputer_wf.IsChecked = true;
            }
        }

        #region Funkcje

          
          //W przypadku kliukniecia w checkbox muzyki za pomoca kliknjecia toggle switcha funkcja odwraca aktualna wartosc 
            //jezeli muzyka_decyzja ma false podczas klikniecia ma zmienic sie na true i odwrotnie
          private void muzyka_Click(object sender, System.Windows.RoutedEventArgs e)
          {
              // Flips the stored flag instead of reading IsChecked; the box and the flag agree
              // only because the constructor set one from the other.
              if (Settings.muzyka_decyzja == true)
              {
                  Settings.muzyka_decyzja = false;
              }
              else
              {
                  Settings.muzyka_decyzja = true;
              }
              //Funkcja zapisujaca aktualna wartosc po kliknieciu w toggle switch
              functions.save_1();
          }

          private void wibracja_Click(object sender, System.Windows.RoutedEventArgs e)
          {
              if (Settings.wibracja_decyzja == true)
              {
                  Settings.wibracja_decyzja = false;
              }
              else
              {
                  Settings.wibracja_decyzja = true;
              }
              //Funkcja zapisujaca aktualna wartosc po kliknieciu w toggle switch
              functions.save_1();
          }

          /// <summary>
          /// Switching game type only relabels the first-move buttons; who_first keeps its value,
          /// so the same button stays selected.
          /// </summary>
          private void gracz_wg_Click(object sender, System.Windows.RoutedEventArgs e)
          {
              gracz_wf.Content = "Gracz 1";
              komputer_wf.Content = "Gracz 2";
              Settings.who_game = false;
              //Funkcja zapisujaca aktualna wartosc po kliknieciu w toggle switch
              functions.save_1();
          }

          private void komputer_wg_Click(object sender, System.Windows.RoutedEventArgs e)
          {
              gracz_wf.Content = "Gracz";
              komputer_wf.Content = "Komputer";
              Settings.who_game = true;
              //Funkcja zapisujaca aktualna wartosc po kliknieciu w toggle switch
              functions.save_1();
          }

          /// <summary>
          /// Each click writes all five saved flags, not only the one that changed.
          /// </summary>
          private void gracz_wf_Click(object sender, System.Windows.RoutedEventArgs e)
          {
              Settings.who_first = false;
              //Funkcja zapisujaca aktualna wartosc po kliknieciu w toggle switch
              functions.save_1();
          }

          private void komputer_wf_Click(object sender, System.Windows.RoutedEventArgs e)
          {
              Settings.who_first = true;
              //Funkcja zapisujaca aktualna wartosc po kliknieciu w toggle switch
              functions.save_1();
          }
      
        #endregion
    }
}
