/*
 * Provides a factory for the item template of locked coins, where each item becomes a small
 * QuatevikCoin bound to the item, its CoinColor and its IsLocked value, with a fixed size and
 * margin.
 */
using Quatevik.Dto;
using Quatevik.Events;
using Quatevik.Services;
using Quatevik.ViewModels;
using Quatevik.Views.Controls;
using Prism.Events;
using Prism.Mvvm;
using Prism.Unity;
using System.ComponentModel;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace Quatevik.Views
{
    public partial class PlayWithComputerPage : GradientContentPage
    {
        private static DataTemplate CreateLockedCoinTemplate()
        {
            return new DataTemplate(() =>
            {
                var coin = new QuatevikCoin();
                coin.SetBinding(QuatevikCoin.CoinProperty, ".");
                coin.SetValue(View.MarginProperty, new Thickness(0d, 6d, 10d, 0d));
                coin.SetValue(VisualElement.WidthRequestProperty, 15d);
                coin.SetValue(QuatevikCoin.CornerRadiusProperty, 8);
                coin.SetValue(VisualElement.HeightRequestProperty, 15d);
                coin.SetBinding(QuatevikCoin.CoinColorProperty, "CoinColor");
                // Each coin stands for a single coin, and its count label is hidden.
                coin.SetValue(QuatevikCoin.CoinsCountProperty, 1);
                coin.SetValue(QuatevikCoin.ShowCoinsCountProperty, false);
                // The coin is visible only while the item's IsLocked is true, so unlocked items
                // show no coin.
                coin.SetBinding(VisualElement.IsVisibleProperty, "IsLocked");
                return coin;
            });
        }
    }
}
