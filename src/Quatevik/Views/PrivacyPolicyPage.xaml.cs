/*
 * Shows a page with a busy indicator that runs from construction until the first navigation event
 * hides it, and it swallows the hardware back button.
 */
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace Quatevik.Views
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class PrivacyPolicyPage : ContentPage
    {

        public PrivacyPolicyPage()
        {
            InitializeComponent();
            indicator.IsRunning = true;
            indicator.IsVisible = true;
        }

        public void OnNavigating(object sender, WebNavigatingEventArgs e)
        {
            // Indicator updates are queued on the UI thread; hiding at navigation start removes it
            // before loading completes.
            Device.BeginInvokeOnMainThread(() =>
            {
                indicator.IsVisible = false;
                indicator.IsRunning = false;
            });
        }

        public void OnNavigated(object sender, WebNavigatedEventArgs e)
        {
            Device.BeginInvokeOnMainThread(() =>
            {
                indicator.IsVisible = false;
                indicator.IsRunning = false;
            });
        }
        protected override bool OnBackButtonPressed()
        {
            // Returning true consumes the back press, so this page cannot be left with the
            // hardware back button.
            return true;
        }
    }
}
