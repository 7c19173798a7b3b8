/*
 * Provides a game page that, besides loading its XAML, defines static data templates for rendering
 * small single coins from bound data items. Each template calls a factory that builds a
 * QuatevikCoin bound to the item itself and to its CoinColor property. Whether a coin shows
 * depends on the item's IsCompleted or IsLocked flag.
 */
using System.ComponentModel;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;
using Quatevik.Base;
using static Quatevik.Base.Enums.Enums;
using Xamarin.Forms.PancakeView;
using FFImageLoading.Forms;
using Quatevik.Views.Controls;
using Quatevik.Base.Enums;
using Quatevik.Models;
using Quatevik.Helper;

namespace Quatevik.Views
{
    [DesignTimeVisible(true)]
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class PlayWithComputerPage : GradientContentPage
    {
        /// <summary>
        /// A DataTemplate built from a factory calls it each time content is created, so every item
        /// gets its own coin view while the static template is shared across pages.
        /// </summary>
        private static readonly DataTemplate CompletedCoinTemplate = new DataTemplate(CreateCompletedCoin);

        /// <summary>
        /// Uses the same factory as CompletedCoinTemplate, so both templates produce identical
        /// coins.
        /// </summary>
        private static readonly DataTemplate OtherCompletedCoinTemplate = new DataTemplate(CreateCompletedCoin);

        private static readonly DataTemplate LockedCoinTemplate = new DataTemplate(CreateLockedCoin);

        public PlayWithComputerPage()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Pinned to grid cell 0,0 with the count label hidden; the coin shows only while the
        /// item's IsCompleted is true.
        /// </summary>
        private static QuatevikCoin CreateCompletedCoin()
        {
            var coin = new QuatevikCoin();
            coin.SetBinding(QuatevikCoin.CoinProperty, ".");
            coin.SetValue(Layout.PaddingProperty, new Thickness(0d, 5d, 0d, 10d));
            coin.SetValue(VisualElement.WidthRequestProperty, 15d);
            // A radius of 8 on the 15 by 15 size rounds the square into roughly a circle.
            coin.SetValue(QuatevikCoin.CornerRadiusProperty, 8);
            coin.SetValue(VisualElement.HeightRequestProperty, 15d);
            coin.SetBinding(QuatevikCoin.CoinColorProperty, "CoinColor");
            coin.SetValue(QuatevikCoin.CoinsCountProperty, 1);
            coin.SetValue(QuatevikCoin.ShowCoinsCountProperty, false);
            coin.SetValue(Grid.RowProperty, 0);
            coin.SetValue(Grid.ColumnProperty, 0);
            coin.SetBinding(VisualElement.IsVisibleProperty, "IsCompleted");
            return coin;
        }

        /// <summary>
        /// Differs from the completed coin by using a margin instead of padding, setting no grid
        /// cell, and showing only while IsLocked is true.
        /// </summary>
        private static QuatevikCoin CreateLockedCoin()
        {
            var coin = new QuatevikCoin();
            coin.SetBinding(QuatevikCoin.CoinProperty, ".");
            coin.SetValue(View.MarginProperty, new Thickness(0d, 6d, 10d, 0d));
            coin.SetValue(VisualElement.WidthRequestProperty, 15d);
            coin.SetValue(QuatevikCoin.CornerRadiusProperty, 8);
            coin.SetValue(VisualElement.HeightRequestProperty, 15d);
            coin.SetBinding(QuatevikCoin.CoinColorProperty, "CoinColor");
            coin.SetValue(QuatevikCoin.CoinsCountProperty, 1);
            coin.SetValue(QuatevikCoin.ShowCoinsCountProperty, false);
            coin.SetBinding(VisualElement.IsVisibleProperty, "IsLocked");
            return coin;
        }
    }
}
