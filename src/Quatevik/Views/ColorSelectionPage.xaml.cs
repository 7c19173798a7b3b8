/*
 * Builds the item template for player 1's coin-color list: each item becomes a small ColorPalette
 * swatch that shows its own color and is tied to the page's view model for the current selection
 * and the change command.
 */
using Quatevik.Views.Controls;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace Quatevik.Views
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class ColorSelectionPage : GradientContentPage
    {
        private DataTemplate CreatePlayer1ColorTemplate()
        {
            return new DataTemplate(() =>
            {
                var palette = new ColorPalette
                {
                    WidthRequest = 30d,
                    HeightRequest = 27d,
                    Padding = new Thickness(0d, 0d, 0d, 4d)
                };
                palette.SetValue(ColorPalette.OuterCornerRadiusProperty, 13);
                palette.SetValue(ColorPalette.InnerCornerRadiusProperty, 9);
                // Binding "." makes each list item itself the swatch color.
                palette.SetBinding(ColorPalette.ColorProperty, new Binding("."));
                // The item's context is only the color, so the selection and command bindings use
                // the page as source and reach the view model through its BindingContext; TwoWay
                // writes a picked color back.
                palette.SetBinding(ColorPalette.SelectedColorProperty,
                    new Binding("BindingContext.Player1CoinColor", BindingMode.TwoWay, source: this));
                palette.SetBinding(ColorPalette.CommandProperty,
                    new Binding("BindingContext.ChangePlayer1CoinColorCommand", source: this));
                return palette;
            });
        }
    }
}
