/*
 * Loads the PlayOnlinePage markup into this instance, then copies each named element out of the
 * markup's name scope into a field of the same name. The rest of the class can then reach the
 * QuatevikBoxView elements, three Frame elements and two Button elements directly. The loading
 * step must finish before any of these fields are read, because the lookups only find names that
 * the load has registered. Two static factories each return a DataTemplate that makes one small
 * QuatevikCoin per bound item. One coin is visible when the item's IsCompleted is true, the other
 * when its IsLocked is true.
 */
using Quatevik.Dto;
using Quatevik.Helpers;
using Quatevik.Models;
using Quatevik.Services;
using Quatevik.ViewModels;
using Quatevik.Views.Controls;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace Quatevik.Views
{
    public partial class PlayOnlinePage : GradientContentPage
    {
        /// <summary>
        /// Must run before any code reads the fields it sets, since each one stays at its default
        /// until this method assigns it. The first statement builds the page content from the
        /// markup. Every later statement is a separate name lookup whose result overwrites the
        /// field it targets.
        /// </summary>
        private void __InitComponentRuntime()
        {
            // Parses the markup tied to the PlayOnlinePage type and applies it to this instance,
            // setting its content and registering every x:Name in the page's name scope. The
            // lookups that follow depend on that registration and would find nothing if they ran
            // before it.
            global::Xamarin.Forms.Xaml.Extensions.LoadFromXaml(this, typeof(Quatevik.Views.PlayOnlinePage));
            // The name string must match an x:Name in the markup exactly. The type argument must
            // fit the element found there, because the lookup casts its result to that type. The
            // element named playOnlinePage is read as a GradientContentPage, the base type of this
            // class.
            this.playOnlinePage = global::Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.GradientContentPage>((global::Xamarin.Forms.Element)this, "playOnlinePage");
            // Each QuatevikBoxView lookup from here on follows the same pattern, one statement per
            // name. The statements do not depend on each other, so their order only changes the
            // order of assignment. A named element added to the markup gets no field value unless
            // it is given its own statement here.
            this.GH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "GH");
            this.F5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "F5");
            this.F4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "F4");
            this.F3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "F3");
            this.F2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "F2");
            this.F1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "F1");
            this.FH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "FH");
            this.E5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "E5");
            this.E4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "E4");
            this.E3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "E3");
            this.E2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "E2");
            this.E1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "E1");
            this.EH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "EH");
            this.G1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "G1");
            this.G2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "G2");
            this.G3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "G3");
            this.G4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "G4");
            this.G5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "G5");
            this.HH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "HH");
            this.H1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "H1");
            this.H2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "H2");
            this.H3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "H3");
            this.H4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "H4");
            this.H5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "H5");
            this.IH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "IH");
            this.I1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "I1");
            this.I2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "I2");
            this.I3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "I3");
            this.I4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "I4");
            this.I5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "I5");
            this.JH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "JH");
            this.J1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "J1");
            this.J2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "J2");
            this.J3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "J3");
            this.J4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "J4");
            this.J5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "J5");
            this.KH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "KH");
            this.D5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "D5");
            this.D4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "D4");
            this.D3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "D3");
            this.D2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "D2");
            this.D1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "D1");
            this.DH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "DH");
            this.K5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "K5");
            this.K4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "K4");
            this.K3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "K3");
            this.K2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "K2");
            this.K1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "K1");
            this.N1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "N1");
            this.N2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "N2");
            this.N3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "N3");
            this.N4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "N4");
            this.N5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "N5");
            this.NH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "NH");
            this.O1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "O1");
            this.O2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "O2");
            this.O3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "O3");
            this.O4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "O4");
            this.O5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "O5");
            this.OH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "OH");
            this.P1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "P1");
            this.P2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "P2");
            this.P3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "P3");
            this.P4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "P4");
            this.P5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "P5");
            this.PH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "PH");
            this.Q1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "Q1");
            this.Q2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "Q2");
            this.Q3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "Q3");
            this.Q4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "Q4");
            this.Q5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "Q5");
            this.QH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "QH");
            this.MH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "MH");
            this.L5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "L5");
            this.L4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "L4");
            this.L3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "L3");
            this.L2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "L2");
            this.L1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "L1");
            // LHL and LHR are looked up with the same type and pattern as the two-character names
            // around them.
            this.LHL = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "LHL");
            this.LHR = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "LHR");
            this.C5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "C5");
            this.C4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "C4");
            this.C3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "C3");
            this.C2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "C2");
            this.C1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "C1");
            this.AH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "AH");
            this.A1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "A1");
            this.A2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "A2");
            this.A3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "A3");
            this.A4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "A4");
            this.A5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "A5");
            this.CH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "CH");
            this.B5 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "B5");
            this.B4 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "B4");
            this.B3 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "B3");
            this.B2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "B2");
            this.B1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "B1");
            this.BH = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.QuatevikBoxView>((global::Xamarin.Forms.Element)this, "BH");
            // The last five lookups use other types. GameEnd, Player1Start and Player2Start are
            // read as Frame, and Roll1 and Roll2 as Button. The markup must declare them as those
            // types, or types derived from them, for the cast to succeed.
            this.GameEnd = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Frame>((global::Xamarin.Forms.Element)this, "GameEnd");
            this.Player1Start = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Frame>((global::Xamarin.Forms.Element)this, "Player1Start");
            this.Player2Start = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Frame>((global::Xamarin.Forms.Element)this, "Player2Start");
            // After the Roll2 lookup below returns, every field set in this method refers to an
            // element of the tree just loaded from the markup.
            this.Roll1 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Button>((global::Xamarin.Forms.Element)this, "Roll1");
            this.Roll2 = global::Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Button>((global::Xamarin.Forms.Element)this, "Roll2");
        }

        /// <summary>
        /// Returns a new DataTemplate on every call. The template builds nothing until its content
        /// is created, and then runs the factory below once for each item. Each item therefore gets
        /// its own QuatevikCoin rather than a shared one.
        /// </summary>
        private static DataTemplate CreateCompletedCoinTemplate()
        {
            // The factory takes no arguments. Everything item-specific reaches the coin through
            // bindings, which resolve against the binding context the host gives the created view.
            return new DataTemplate(() =>
            {
                var coin = new QuatevikCoin();
                // A path of "." binds CoinProperty to the binding context itself, so the coin
                // receives the whole item object rather than one of its properties.
                coin.SetBinding(QuatevikCoin.CoinProperty, ".");
                // Thickness takes left, top, right, bottom in that order. This gives 5 units above
                // the coin and 10 below, with nothing at the sides.
                coin.SetValue(Layout.PaddingProperty, new Thickness(0, 5, 0, 10));
                // Width and height are both requested as 15, and the corner radius of 8 is
                // slightly more than half of that side. These are requests, so the parent layout
                // may still size the coin differently.
                coin.WidthRequest = 15;
                coin.SetValue(QuatevikCoin.CornerRadiusProperty, 8);
                coin.HeightRequest = 15;
                // CoinColor is read from the item by name. If the item has no such property, or it
                // is renamed, the binding does not throw and CoinColorProperty keeps its default.
                coin.SetBinding(QuatevikCoin.CoinColorProperty, "CoinColor");
                // The count is not taken from the item. It is fixed at 1, and ShowCoinsCount is
                // false on every coin this template makes, because both values are set directly
                // rather than bound.
                coin.SetValue(QuatevikCoin.CoinsCountProperty, 1);
                coin.SetValue(QuatevikCoin.ShowCoinsCountProperty, false);
                // The attached Grid row and column of 0 take effect only when the coin's parent is
                // a Grid, where they place it in the first cell. Any other parent ignores them.
                Grid.SetRow(coin, 0);
                Grid.SetColumn(coin, 0);
                // Every item still gets a coin, but it is shown only while the item's IsCompleted
                // is true. If the item has no IsCompleted property, the binding fails quietly and
                // IsVisible keeps its default of true, so the coin shows.
                coin.SetBinding(VisualElement.IsVisibleProperty, "IsCompleted");
                // The coin is returned without a parent. The bindings set above resolve once the
                // host places the coin and assigns its binding context.
                return coin;
            });
        }

        /// <summary>
        /// Builds the same 15-unit coin as the completed template, with a fixed count of 1 and the
        /// count display off. There are three differences: spacing comes from Margin rather than
        /// padding, no Grid row or column is attached, and visibility follows IsLocked instead of
        /// IsCompleted. Each call returns a fresh template.
        /// </summary>
        private static DataTemplate CreateLockedCoinTemplate()
        {
            // Runs once per item when the template's content is created, so no coin or state is
            // shared between items.
            return new DataTemplate(() =>
            {
                var coin = new QuatevikCoin();
                coin.SetBinding(QuatevikCoin.CoinProperty, ".");
                // Margin is space outside the coin. Thickness(0, 6, 10, 0) leaves 6 units above
                // and 10 to the right, which keeps a 10-unit gap before the next element when the
                // parent lays children out side by side.
                coin.Margin = new Thickness(0, 6, 10, 0);
                coin.WidthRequest = 15;
                coin.SetValue(QuatevikCoin.CornerRadiusProperty, 8);
                coin.HeightRequest = 15;
                coin.SetBinding(QuatevikCoin.CoinColorProperty, "CoinColor");
                coin.SetValue(QuatevikCoin.CoinsCountProperty, 1);
                coin.SetValue(QuatevikCoin.ShowCoinsCountProperty, false);
                // Only items whose IsLocked is true show this coin. When an item raises a change
                // notification for IsLocked, the coin appears or disappears without being rebuilt.
                coin.SetBinding(VisualElement.IsVisibleProperty, "IsLocked");
                return coin;
            });
        }
    }
}
