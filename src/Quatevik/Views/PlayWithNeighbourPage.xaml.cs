/*
 * Loads the page's XAML into this instance, stores its named elements in typed fields, and
 * supplies three factories for coin data templates. __InitComponentRuntime first builds the visual
 * tree from the XAML tied to PlayWithNeighbourPage, then fetches each named element by its x:Name
 * string into the matching field. The fields are the state this code shares with the rest of the
 * class: each one is null until __InitComponentRuntime has run, so anything that reads them must
 * come after it. Each of the three static factories returns a DataTemplate whose lambda builds a
 * new QuatevikCoin for each item it is applied to. Each coin binds to the item itself and to the
 * item's CoinColor, and its visibility follows the item's IsCompleted or IsLocked flag.
 */
namespace Quatevik.Views {
    using Xamarin.Forms.Xaml;

    [XamlFilePath("Views\\PlayWithNeighbourPage.xaml")]
    public partial class PlayWithNeighbourPage : Quatevik.Views.Controls.GradientContentPage {
        #pragma warning disable
        /// <summary>
        /// Warnings are switched off for this whole block of field declarations and switched back
        /// on right after Roll2. This field is typed as the base GradientContentPage, not as
        /// PlayWithNeighbourPage. It gets whatever element in the loaded XAML carries the name
        /// "playWithNeighbourPage".
        /// </summary>
        private Quatevik.Views.Controls.GradientContentPage playWithNeighbourPage;

        /// <summary>
        /// From here down to BH, each field is a QuatevikBoxView that gets its value from a lookup
        /// whose string is exactly the field's name. If the XAML name and the field name drift
        /// apart, the field no longer gets the element the field name suggests. Code that uses such
        /// a field then works with a missing or different element.
        /// </summary>
        private Quatevik.Views.Controls.QuatevikBoxView GH;

        private Quatevik.Views.Controls.QuatevikBoxView F5;

        private Quatevik.Views.Controls.QuatevikBoxView F4;

        private Quatevik.Views.Controls.QuatevikBoxView F3;

        private Quatevik.Views.Controls.QuatevikBoxView F2;

        private Quatevik.Views.Controls.QuatevikBoxView F1;

        private Quatevik.Views.Controls.QuatevikBoxView FH;

        private Quatevik.Views.Controls.QuatevikBoxView E5;

        private Quatevik.Views.Controls.QuatevikBoxView E4;

        private Quatevik.Views.Controls.QuatevikBoxView E3;

        private Quatevik.Views.Controls.QuatevikBoxView E2;

        private Quatevik.Views.Controls.QuatevikBoxView E1;

        private Quatevik.Views.Controls.QuatevikBoxView EH;

        private Quatevik.Views.Controls.QuatevikBoxView G1;

        private Quatevik.Views.Controls.QuatevikBoxView G2;

        private Quatevik.Views.Controls.QuatevikBoxView G3;

        private Quatevik.Views.Controls.QuatevikBoxView G4;

        private Quatevik.Views.Controls.QuatevikBoxView G5;

        private Quatevik.Views.Controls.QuatevikBoxView HH;

        private Quatevik.Views.Controls.QuatevikBoxView H1;

        private Quatevik.Views.Controls.QuatevikBoxView H2;

        private Quatevik.Views.Controls.QuatevikBoxView H3;

        private Quatevik.Views.Controls.QuatevikBoxView H4;

        private Quatevik.Views.Controls.QuatevikBoxView H5;

        private Quatevik.Views.Controls.QuatevikBoxView IH;

        private Quatevik.Views.Controls.QuatevikBoxView I1;

        private Quatevik.Views.Controls.QuatevikBoxView I2;

        private Quatevik.Views.Controls.QuatevikBoxView I3;

        private Quatevik.Views.Controls.QuatevikBoxView I4;

        private Quatevik.Views.Controls.QuatevikBoxView I5;

        private Quatevik.Views.Controls.QuatevikBoxView JH;

        private Quatevik.Views.Controls.QuatevikBoxView J1;

        private Quatevik.Views.Controls.QuatevikBoxView J2;

        private Quatevik.Views.Controls.QuatevikBoxView J3;

        private Quatevik.Views.Controls.QuatevikBoxView J4;

        private Quatevik.Views.Controls.QuatevikBoxView J5;

        private Quatevik.Views.Controls.QuatevikBoxView KH;

        private Quatevik.Views.Controls.QuatevikBoxView D5;

        private Quatevik.Views.Controls.QuatevikBoxView D4;

        private Quatevik.Views.Controls.QuatevikBoxView D3;

        private Quatevik.Views.Controls.QuatevikBoxView D2;

        private Quatevik.Views.Controls.QuatevikBoxView D1;

        private Quatevik.Views.Controls.QuatevikBoxView DH;

        private Quatevik.Views.Controls.QuatevikBoxView K5;

        private Quatevik.Views.Controls.QuatevikBoxView K4;

        private Quatevik.Views.Controls.QuatevikBoxView K3;

        private Quatevik.Views.Controls.QuatevikBoxView K2;

        private Quatevik.Views.Controls.QuatevikBoxView K1;

        private Quatevik.Views.Controls.QuatevikBoxView N1;

        private Quatevik.Views.Controls.QuatevikBoxView N2;

        private Quatevik.Views.Controls.QuatevikBoxView N3;

        private Quatevik.Views.Controls.QuatevikBoxView N4;

        private Quatevik.Views.Controls.QuatevikBoxView N5;

        private Quatevik.Views.Controls.QuatevikBoxView NH;

        private Quatevik.Views.Controls.QuatevikBoxView O1;

        private Quatevik.Views.Controls.QuatevikBoxView O2;

        private Quatevik.Views.Controls.QuatevikBoxView O3;

        private Quatevik.Views.Controls.QuatevikBoxView O4;

        private Quatevik.Views.Controls.QuatevikBoxView O5;

        private Quatevik.Views.Controls.QuatevikBoxView OH;

        private Quatevik.Views.Controls.QuatevikBoxView P1;

        private Quatevik.Views.Controls.QuatevikBoxView P2;

        private Quatevik.Views.Controls.QuatevikBoxView P3;

        private Quatevik.Views.Controls.QuatevikBoxView P4;

        private Quatevik.Views.Controls.QuatevikBoxView P5;

        private Quatevik.Views.Controls.QuatevikBoxView PH;

        private Quatevik.Views.Controls.QuatevikBoxView Q1;

        private Quatevik.Views.Controls.QuatevikBoxView Q2;

        private Quatevik.Views.Controls.QuatevikBoxView Q3;

        private Quatevik.Views.Controls.QuatevikBoxView Q4;

        private Quatevik.Views.Controls.QuatevikBoxView Q5;

        private Quatevik.Views.Controls.QuatevikBoxView QH;

        private Quatevik.Views.Controls.QuatevikBoxView MH;

        private Quatevik.Views.Controls.QuatevikBoxView L5;

        private Quatevik.Views.Controls.QuatevikBoxView L4;

        private Quatevik.Views.Controls.QuatevikBoxView L3;

        private Quatevik.Views.Controls.QuatevikBoxView L2;

        private Quatevik.Views.Controls.QuatevikBoxView L1;

        /// <summary>
        /// LHL and LHR are the only box-view fields here whose names have three characters. They
        /// are declared and looked up in the same way as the two-character ones.
        /// </summary>
        private Quatevik.Views.Controls.QuatevikBoxView LHL;

        private Quatevik.Views.Controls.QuatevikBoxView LHR;

        private Quatevik.Views.Controls.QuatevikBoxView C5;

        private Quatevik.Views.Controls.QuatevikBoxView C4;

        private Quatevik.Views.Controls.QuatevikBoxView C3;

        private Quatevik.Views.Controls.QuatevikBoxView C2;

        private Quatevik.Views.Controls.QuatevikBoxView C1;

        private Quatevik.Views.Controls.QuatevikBoxView AH;

        private Quatevik.Views.Controls.QuatevikBoxView A1;

        private Quatevik.Views.Controls.QuatevikBoxView A2;

        private Quatevik.Views.Controls.QuatevikBoxView A3;

        private Quatevik.Views.Controls.QuatevikBoxView A4;

        private Quatevik.Views.Controls.QuatevikBoxView A5;

        private Quatevik.Views.Controls.QuatevikBoxView CH;

        private Quatevik.Views.Controls.QuatevikBoxView B5;

        private Quatevik.Views.Controls.QuatevikBoxView B4;

        private Quatevik.Views.Controls.QuatevikBoxView B3;

        private Quatevik.Views.Controls.QuatevikBoxView B2;

        private Quatevik.Views.Controls.QuatevikBoxView B1;

        private Quatevik.Views.Controls.QuatevikBoxView BH;

        /// <summary>
        /// GameEnd, Player1Start and Player2Start are the only Frame fields. Like the box views,
        /// each one is filled only by the name lookup in __InitComponentRuntime.
        /// </summary>
        private Xamarin.Forms.Frame GameEnd;

        private Xamarin.Forms.Frame Player1Start;

        private Xamarin.Forms.Frame Player2Start;

        /// <summary>
        /// Roll1 and Roll2 are the only Button fields on the page. Any handlers are attached in
        /// XAML or elsewhere in the class, not in this code.
        /// </summary>
        private Xamarin.Forms.Button Roll1;

        private Xamarin.Forms.Button Roll2;
        #pragma warning restore

        /// <summary>
        /// Wires the XAML to the fields in two phases: load, then look up. Lookups can only find
        /// names after the load, because the load is what creates the elements and registers their
        /// names in the page's name scope. Calling this again loads the XAML again and points every
        /// field at the newly created elements.
        /// </summary>
        private void __InitComponentRuntime() {
            // Passing typeof(PlayWithNeighbourPage) selects the XAML resource that belongs to this
            // page type. Passing this makes the loaded markup populate the current instance
            // instead of creating a separate page.
            Xamarin.Forms.Xaml.Extensions.LoadFromXaml(this, typeof(PlayWithNeighbourPage));
            // Each lookup searches this page's name scope with a string key. The generic argument
            // sets the type the result is returned as. The lookups run in the same order as the
            // field declarations; none depends on another, so the order is not significant.
            playWithNeighbourPage = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.GradientContentPage>(this, "playWithNeighbourPage");
            // This is the first of the box-view lookups. Each string literal must match the x:Name
            // in the XAML character for character, case included. For example, "GH" and "gh" are
            // different names.
            GH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "GH");
            F5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "F5");
            F4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "F4");
            F3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "F3");
            F2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "F2");
            F1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "F1");
            FH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "FH");
            E5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "E5");
            E4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "E4");
            E3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "E3");
            E2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "E2");
            E1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "E1");
            EH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "EH");
            G1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "G1");
            G2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "G2");
            G3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "G3");
            G4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "G4");
            G5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "G5");
            HH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "HH");
            H1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "H1");
            H2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "H2");
            H3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "H3");
            H4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "H4");
            H5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "H5");
            IH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "IH");
            I1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "I1");
            I2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "I2");
            I3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "I3");
            I4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "I4");
            I5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "I5");
            JH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "JH");
            J1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "J1");
            J2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "J2");
            J3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "J3");
            J4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "J4");
            J5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "J5");
            KH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "KH");
            D5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "D5");
            D4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "D4");
            D3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "D3");
            D2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "D2");
            D1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "D1");
            DH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "DH");
            K5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "K5");
            K4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "K4");
            K3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "K3");
            K2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "K2");
            K1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "K1");
            N1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "N1");
            N2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "N2");
            N3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "N3");
            N4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "N4");
            N5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "N5");
            NH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "NH");
            O1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "O1");
            O2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "O2");
            O3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "O3");
            O4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "O4");
            O5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "O5");
            OH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "OH");
            P1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "P1");
            P2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "P2");
            P3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "P3");
            P4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "P4");
            P5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "P5");
            PH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "PH");
            Q1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "Q1");
            Q2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "Q2");
            Q3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "Q3");
            Q4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "Q4");
            Q5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "Q5");
            QH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "QH");
            MH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "MH");
            L5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "L5");
            L4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "L4");
            L3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "L3");
            L2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "L2");
            L1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "L1");
            // The two three-character names are fetched like all the others. Any code that refers
            // to them needs the exact strings "LHL" and "LHR".
            LHL = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "LHL");
            LHR = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "LHR");
            C5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "C5");
            C4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "C4");
            C3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "C3");
            C2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "C2");
            C1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "C1");
            AH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "AH");
            A1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "A1");
            A2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "A2");
            A3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "A3");
            A4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "A4");
            A5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "A5");
            CH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "CH");
            B5 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "B5");
            B4 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "B4");
            B3 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "B3");
            B2 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "B2");
            B1 = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "B1");
            BH = Xamarin.Forms.NameScopeExtensions.FindByName<Quatevik.Views.Controls.QuatevikBoxView>(this, "BH");
            // The Frame and Button lookups come after all the box views. Once they finish, every
            // declared field has been assigned from the name scope.
            GameEnd = Xamarin.Forms.NameScopeExtensions.FindByName<Xamarin.Forms.Frame>(this, "GameEnd");
            Player1Start = Xamarin.Forms.NameScopeExtensions.FindByName<Xamarin.Forms.Frame>(this, "Player1Start");
            Player2Start = Xamarin.Forms.NameScopeExtensions.FindByName<Xamarin.Forms.Frame>(this, "Player2Start");
            // Roll1 and Roll2 are the last lookups. Any code that reads these buttons must wait
            // until this method has finished.
            Roll1 = Xamarin.Forms.NameScopeExtensions.FindByName<Xamarin.Forms.Button>(this, "Roll1");
            Roll2 = Xamarin.Forms.NameScopeExtensions.FindByName<Xamarin.Forms.Button>(this, "Roll2");
        }

        /// <summary>
        /// Returns a new DataTemplate on each call. The lambda inside is a factory that runs once
        /// for each item the template is applied to, so every item gets its own QuatevikCoin rather
        /// than sharing one.
        /// </summary>
        private static Xamarin.Forms.DataTemplate CreateFirstCompletedCoinTemplate() {
            // Nothing is built when the factory method itself runs. The coin is constructed and
            // configured only when the template is applied to an item.
            return new Xamarin.Forms.DataTemplate(() => {
                var coin = new Quatevik.Views.Controls.QuatevikCoin();
                // Binding "." passes the whole binding context, which is the item the template is
                // applied to, into the coin's Coin property. The coin therefore sees the full
                // item, not one property of it.
                coin.SetBinding(Quatevik.Views.Controls.QuatevikCoin.CoinProperty, new Xamarin.Forms.Binding("."));
                // The Thickness arguments run left, top, right, bottom. That gives 5 units above
                // the coin, 10 below, and none at the sides.
                coin.SetValue(Xamarin.Forms.Layout.PaddingProperty, new Xamarin.Forms.Thickness(0d, 5d, 0d, 10d));
                coin.SetValue(Xamarin.Forms.VisualElement.WidthRequestProperty, 15d);
                // The corner radius of 8 is just over half of the 15-unit width and height
                // requested on the neighbouring lines.
                coin.SetValue(Quatevik.Views.Controls.QuatevikCoin.CornerRadiusProperty, 8);
                coin.SetValue(Xamarin.Forms.VisualElement.HeightRequestProperty, 15d);
                // CoinColor is read from the item by property name. If the item has no such
                // property, the binding does not throw, and CoinColor keeps its default value.
                coin.SetBinding(Quatevik.Views.Controls.QuatevikCoin.CoinColorProperty, new Xamarin.Forms.Binding("CoinColor"));
                // The count is fixed at 1 and its display is turned off, not bound to the item.
                // Every coin made by this template therefore behaves as a single coin, whatever
                // the item holds.
                coin.SetValue(Quatevik.Views.Controls.QuatevikCoin.CoinsCountProperty, 1);
                coin.SetValue(Quatevik.Views.Controls.QuatevikCoin.ShowCoinsCountProperty, false);
                // Grid.Row and Grid.Column are attached properties. They place the coin in the
                // first row and first column only when its parent is a Grid; under any other
                // parent they have no effect.
                coin.SetValue(Xamarin.Forms.Grid.RowProperty, 0);
                coin.SetValue(Xamarin.Forms.Grid.ColumnProperty, 0);
                // Visibility follows the item's IsCompleted value. When it is false, the coin
                // stays in the visual tree but is hidden.
                coin.SetBinding(Xamarin.Forms.VisualElement.IsVisibleProperty, new Xamarin.Forms.Binding("IsCompleted"));
                return coin;
            });
        }

        /// <summary>
        /// Builds a template with exactly the same settings and bindings as
        /// CreateFirstCompletedCoinTemplate. It is a separate method that returns its own
        /// DataTemplate, so changing one of the two methods leaves coins built by the other
        /// unchanged.
        /// </summary>
        private static Xamarin.Forms.DataTemplate CreateSecondCompletedCoinTemplate() {
            return new Xamarin.Forms.DataTemplate(() => {
                var coin = new Quatevik.Views.Controls.QuatevikCoin();
                // As in the first completed-coin template, "." hands the whole item to the Coin
                // property.
                coin.SetBinding(Quatevik.Views.Controls.QuatevikCoin.CoinProperty, new Xamarin.Forms.Binding("."));
                coin.SetValue(Xamarin.Forms.Layout.PaddingProperty, new Xamarin.Forms.Thickness(0d, 5d, 0d, 10d));
                coin.SetValue(Xamarin.Forms.VisualElement.WidthRequestProperty, 15d);
                coin.SetValue(Quatevik.Views.Controls.QuatevikCoin.CornerRadiusProperty, 8);
                coin.SetValue(Xamarin.Forms.VisualElement.HeightRequestProperty, 15d);
                coin.SetBinding(Quatevik.Views.Controls.QuatevikCoin.CoinColorProperty, new Xamarin.Forms.Binding("CoinColor"));
                coin.SetValue(Quatevik.Views.Controls.QuatevikCoin.CoinsCountProperty, 1);
                coin.SetValue(Quatevik.Views.Controls.QuatevikCoin.ShowCoinsCountProperty, false);
                coin.SetValue(Xamarin.Forms.Grid.RowProperty, 0);
                coin.SetValue(Xamarin.Forms.Grid.ColumnProperty, 0);
                // As in the first template, the coin is visible only while the item's IsCompleted
                // is true.
                coin.SetBinding(Xamarin.Forms.VisualElement.IsVisibleProperty, new Xamarin.Forms.Binding("IsCompleted"));
                return coin;
            });
        }

        /// <summary>
        /// Builds a coin template whose visibility follows IsLocked instead of IsCompleted. It
        /// spaces the coin with Margin instead of Padding, so the space is outside the coin. It
        /// sets no Grid row or column, so the coin is placed by whatever layout holds it.
        /// </summary>
        private static Xamarin.Forms.DataTemplate CreateLockedCoinTemplate() {
            return new Xamarin.Forms.DataTemplate(() => {
                var coin = new Quatevik.Views.Controls.QuatevikCoin();
                coin.SetBinding(Quatevik.Views.Controls.QuatevikCoin.CoinProperty, new Xamarin.Forms.Binding("."));
                // The Margin puts 6 units above the coin and 10 to its right, with none on the
                // left or below.
                coin.SetValue(Xamarin.Forms.View.MarginProperty, new Xamarin.Forms.Thickness(0d, 6d, 10d, 0d));
                coin.SetValue(Xamarin.Forms.VisualElement.WidthRequestProperty, 15d);
                coin.SetValue(Quatevik.Views.Controls.QuatevikCoin.CornerRadiusProperty, 8);
                coin.SetValue(Xamarin.Forms.VisualElement.HeightRequestProperty, 15d);
                coin.SetBinding(Quatevik.Views.Controls.QuatevikCoin.CoinColorProperty, new Xamarin.Forms.Binding("CoinColor"));
                // Like the completed templates, this one fixes the count at 1 and hides it. Only
                // the item, its CoinColor and its IsLocked flag come from binding.
                coin.SetValue(Quatevik.Views.Controls.QuatevikCoin.CoinsCountProperty, 1);
                coin.SetValue(Quatevik.Views.Controls.QuatevikCoin.ShowCoinsCountProperty, false);
                // The coin shows only while the item's IsLocked is true. An item whose IsLocked
                // and IsCompleted are both true would be visible under this template and under
                // either completed template.
                coin.SetBinding(Xamarin.Forms.VisualElement.IsVisibleProperty, new Xamarin.Forms.Binding("IsLocked"));
                return coin;
            });
        }
    }
}
