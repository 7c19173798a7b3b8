/*
 * Loads the page's XAML layout and, whenever its binding context becomes a
 * PlayOnlinePageViewModel, gives that view model the page's FavoriteItemsPage element. A nested
 * class builds, in code, a small coin view for each bound item, visible only while that item is
 * locked.
 */
using System;
using Quatevik.ViewModels;
using Quatevik.Views.Controls;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace Quatevik.Views
{
    [XamlCompilation(XamlCompilationOptions.Compile)]
    public partial class PlayOnlinePage : GradientContentPage
    {
        public PlayOnlinePage()
        {
            InitializeComponent();
            BindingContextChanged += OnBindingContextChanged;
        }
        private void OnBindingContextChanged( object sender, EventArgs e )
        {
            // Any other context type, including null, leaves the view model untouched.
            if ( BindingContext is PlayOnlinePageViewModel viewModel ) {
               viewModel.FavoriteItemsPage = FavoriteItemsPage;
            }
        }

        private sealed class LockedCoinTemplate
        {
            internal object LoadDataTemplate()
            {
                var coin = new QuatevikCoin();
                // The "." path binds the whole data item as the coin.
                coin.SetBinding( QuatevikCoin.CoinProperty, new Binding( "." ) );
                coin.SetValue( View.MarginProperty, new Thickness( 0d, 6d, 10d, 0d ) );
                coin.SetValue( VisualElement.WidthRequestProperty, 15d );
                coin.SetValue( QuatevikCoin.CornerRadiusProperty, 8 );
                coin.SetValue( VisualElement.HeightRequestProperty, 15d );
                coin.SetBinding( QuatevikCoin.CoinColorProperty, new Binding( "CoinColor" ) );
                // The count is fixed at one and hidden.
                coin.SetValue( QuatevikCoin.CoinsCountProperty, 1 );
                coin.SetValue( QuatevikCoin.ShowCoinsCountProperty, false );
                coin.SetBinding( VisualElement.IsVisibleProperty, new Binding( "IsLocked" ) );
                return coin;
            }
        }
    }
}
