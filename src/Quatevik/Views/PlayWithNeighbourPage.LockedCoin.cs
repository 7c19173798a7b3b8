/*
 * Builds the item view for a locked-coin list: a small fixed-size coin that takes its data and
 * color from the bound item and is shown only while that item is locked.
 */
using Quatevik.Views.Controls;
using Xamarin.Forms;

namespace Quatevik.Views
{
    public partial class PlayWithNeighbourPage : GradientContentPage
    {
        internal object LoadDataTemplate()
        {
            var coin = new QuatevikCoin
            {
                Margin = new Thickness(0, 6, 10, 0),
                WidthRequest = 15,
                HeightRequest = 15,
            };
            // The "." path binds the whole item as the coin value.
            coin.SetBinding(QuatevikCoin.CoinProperty, ".");
            coin.SetValue(QuatevikCoin.CornerRadiusProperty, 8);
            coin.SetBinding(QuatevikCoin.CoinColorProperty, "CoinColor");
            // Fixed at one coin with the count label hidden.
            coin.SetValue(QuatevikCoin.CoinsCountProperty, 1);
            coin.SetValue(QuatevikCoin.ShowCoinsCountProperty, false);
            coin.SetBinding(VisualElement.IsVisibleProperty, "IsLocked");
            return coin;
        }
    }
}
