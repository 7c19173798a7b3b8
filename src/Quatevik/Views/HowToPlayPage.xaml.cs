/*
 * Shows the game instructions, loaded from an embedded text resource into a label when the page is
 * built, and blocks the hardware back button.
 */
using System.IO;
using System.Reflection;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace Quatevik.Views
{
	[XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class HowToPlayPage : ContentPage
    {
        public HowToPlayPage()
        {
            // Must run first so howToPlayLabel exists before text is assigned.
            InitializeComponent();
            var assembly = GetType().GetTypeInfo().Assembly;
            var resourceStream = assembly.GetManifestResourceStream("Quatevik.Resources.GameInstruction.txt");
            using (var reader = new StreamReader(resourceStream))
            {
                howToPlayLabel.Text = reader.ReadToEnd();
            }
        }

        protected override bool OnBackButtonPressed()
        {
            // Returning true marks the press as handled, so the page stays open.
            return true;
        }
    }
}
