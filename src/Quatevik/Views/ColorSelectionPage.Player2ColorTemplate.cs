/*
 * Gives player2ColorList an item template that renders each item as a small ColorPalette whose
 * color is the item itself.
 */
using Quatevik.Views.Controls;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace Quatevik.Views
{
	public partial class ColorSelectionPage : GradientContentPage
	{
		public ColorSelectionPage()
		{
			InitializeComponent();
			var template = new DataTemplate(() =>
			{
				var palette = new ColorPalette
				{
					WidthRequest = 30,
					HeightRequest = 27,
					Padding = new Thickness(0, 0, 0, 4),
					OuterCornerRadius = 13,
					InnerCornerRadius = 9
				};
				palette.SetBinding(ColorPalette.ColorProperty, new Binding("."));
				// Source is the page, so the path reaches the page's binding context rather than
				// the item; TwoWay lets a pick write back.
				palette.SetBinding(ColorPalette.SelectedColorProperty, new Binding("BindingContext.Player2CoinColor", BindingMode.TwoWay, source: this));
				palette.SetBinding(ColorPalette.CommandProperty, new Binding("BindingContext.ChangePlayer2CoinColorCommand", source: this));
				return palette;
			});
			player2ColorList.ItemTemplate = template;
		}
	}
}
