/*
 * Builds the page's visual tree at run time from its XAML, copies named elements from the
 * resulting name scope into fields, and supplies a factory that makes one color swatch per call.
 * __InitComponentRuntime has to load the XAML before any lookup, because loading is what fills the
 * name scope that the lookups read. LoadColorPaletteTemplate makes each swatch take its own color
 * from its binding context. It routes the swatch's selected color and its command through this
 * page's BindingContext, so every swatch made here reads and writes the same MyCoinColor path.
 */
namespace Quatevik.Views
{
    using Xamarin.Forms;
    using Xamarin.Forms.Xaml;
    public partial class OnlineColorSelectionPage : global::Quatevik.Views.Controls.GradientContentPage
    {
        /// <summary>
        /// Loads the markup, then makes one FindByName call per element. Each call passes a string
        /// equal to the field being assigned, so renaming an x:Name in the XAML needs the matching
        /// string and field changed here too. The lookups depend only on the load having run first;
        /// their order among themselves does not matter, because none reads another's result.
        /// </summary>
        private void __InitComponentRuntime()
        {
            // Passing typeof(OnlineColorSelectionPage) rather than GetType() ties the XAML to this
            // exact type, even if the runtime instance is of a subclass. The load sets the page's
            // content and registers every x:Name in this page's name scope; the FindByName calls
            // below would find nothing without it.
            Xamarin.Forms.Xaml.Extensions.LoadFromXaml(this, typeof(OnlineColorSelectionPage));
            // The cast to Xamarin.Forms.Element selects the Element overload of FindByName, so the
            // search runs in this page's own name scope. The generic argument casts the found
            // object, so the element under this name must be a GradientContentPage, the same type
            // this class derives from.
            onlineColorSelectionPage = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.GradientContentPage>(((Xamarin.Forms.Element)(this)), "onlineColorSelectionPage");
            // This call starts a long run of lookups that all use the SmallQuatevikBoxView type
            // argument. Every name in the run has to belong to an element of that type in the
            // XAML, or the cast inside the typed lookup fails while the page is being built.
            GH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "GH");
            F5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "F5");
            F4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "F4");
            F3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "F3");
            F2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "F2");
            F1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "F1");
            FH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "FH");
            E5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "E5");
            E4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "E4");
            E3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "E3");
            E2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "E2");
            E1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "E1");
            EH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "EH");
            G1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "G1");
            G2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "G2");
            G3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "G3");
            G4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "G4");
            G5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "G5");
            HH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "HH");
            H1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "H1");
            H2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "H2");
            H3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "H3");
            H4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "H4");
            H5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "H5");
            IH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "IH");
            I1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "I1");
            I2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "I2");
            I3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "I3");
            I4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "I4");
            I5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "I5");
            JH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "JH");
            J1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "J1");
            J2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "J2");
            J3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "J3");
            J4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "J4");
            J5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "J5");
            KH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "KH");
            // The lookups are not in alphabetical order: the D group, for example, comes after J
            // and K. Because each lookup is independent, the order in which the names are written
            // does not affect which field receives which element.
            D5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "D5");
            D4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "D4");
            D3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "D3");
            D2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "D2");
            D1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "D1");
            DH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "DH");
            K5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "K5");
            K4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "K4");
            K3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "K3");
            K2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "K2");
            K1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "K1");
            // Within some groups the digit-named lookups come before the H-suffixed one (N1
            // through N5, then NH). In others, such as F and E, the order is reversed. The result
            // is the same either way, since each string is matched on its own.
            N1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "N1");
            N2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "N2");
            N3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "N3");
            N4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "N4");
            N5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "N5");
            NH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "NH");
            O1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "O1");
            O2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "O2");
            O3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "O3");
            O4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "O4");
            O5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "O5");
            OH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "OH");
            P1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "P1");
            P2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "P2");
            P3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "P3");
            P4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "P4");
            P5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "P5");
            PH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "PH");
            Q1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "Q1");
            Q2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "Q2");
            Q3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "Q3");
            Q4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "Q4");
            Q5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "Q5");
            QH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "QH");
            MH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "MH");
            L5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "L5");
            L4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "L4");
            L3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "L3");
            L2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "L2");
            L1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "L1");
            // LHL and LHR are the only three-letter names in this run. They are matched by their
            // full strings like the rest, so shortening either one in the XAML would break its
            // lookup.
            LHL = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "LHL");
            LHR = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "LHR");
            C5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "C5");
            C4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "C4");
            C3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "C3");
            C2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "C2");
            C1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "C1");
            AH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "AH");
            A1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "A1");
            A2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "A2");
            A3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "A3");
            A4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "A4");
            A5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "A5");
            CH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "CH");
            B5 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "B5");
            B4 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "B4");
            B3 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "B3");
            B2 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "B2");
            B1 = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "B1");
            BH = Xamarin.Forms.NameScopeExtensions.FindByName<global::Quatevik.Views.Controls.SmallQuatevikBoxView>(((Xamarin.Forms.Element)(this)), "BH");
            // The last six lookups switch types: GameEnd, PlayerStart and ComputerStart are read
            // as Frame, and each is followed by a name read as Grid. Changing one of these
            // elements to another type in the XAML means changing its type argument here as well.
            GameEnd = Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Frame>(((Xamarin.Forms.Element)(this)), "GameEnd");
            GameEndGrid = Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Grid>(((Xamarin.Forms.Element)(this)), "GameEndGrid");
            PlayerStart = Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Frame>(((Xamarin.Forms.Element)(this)), "PlayerStart");
            PlayerStartGrid = Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Grid>(((Xamarin.Forms.Element)(this)), "PlayerStartGrid");
            ComputerStart = Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Frame>(((Xamarin.Forms.Element)(this)), "ComputerStart");
            ComputerStartGrid = Xamarin.Forms.NameScopeExtensions.FindByName<global::Xamarin.Forms.Grid>(((Xamarin.Forms.Element)(this)), "ComputerStartGrid");
        }

        /// <summary>
        /// The method takes no parameters and returns object, which matches the Func&lt;object&gt;
        /// factory form that a Xamarin.Forms DataTemplate accepts. Nothing is cached, so each call
        /// builds a new palette with its own set of bindings.
        /// </summary>
        private object LoadColorPaletteTemplate()
        {
            // A new instance is needed on each call because an element can have only one parent;
            // sharing one palette between several items would not work.
            var colorPalette = new global::Quatevik.Views.Controls.ColorPalette();
            // Path "." binds ColorProperty to the palette's whole BindingContext rather than to a
            // member of it. For example, when a palette's context is set to Color.Red, its Color
            // becomes Red. No source is given, so this binding follows whatever context the
            // palette inherits or receives.
            colorPalette.SetBinding(global::Quatevik.Views.Controls.ColorPalette.ColorProperty, new Xamarin.Forms.Binding("."));
            // The width and height are layout requests: a 30 by 25 palette is what is asked for,
            // but the parent layout may still give it a different size. The d suffix makes both
            // values doubles, the type of the request properties.
            colorPalette.SetValue(Xamarin.Forms.VisualElement.WidthRequestProperty, 30d);
            colorPalette.SetValue(Xamarin.Forms.VisualElement.HeightRequestProperty, 25d);
            // The outer corner radius is 13 and the inner one is 9. Both are set as plain integers
            // and are not bound, so every palette made here shares these values unless they are
            // changed in code.
            colorPalette.SetValue(global::Quatevik.Views.Controls.ColorPalette.OuterCornerRadiusProperty, 13);
            colorPalette.SetValue(global::Quatevik.Views.Controls.ColorPalette.InnerCornerRadiusProperty, 9);
            // source: this makes the path start from this page rather than from the palette's own
            // context, which holds only its color. The path then steps through the page's
            // BindingContext to MyCoinColor. TwoWay means a selection made in the palette is
            // written back to MyCoinColor, and a change to MyCoinColor updates the SelectedColor
            // of every palette made here.
            colorPalette.SetBinding(global::Quatevik.Views.Controls.ColorPalette.SelectedColorProperty, new Xamarin.Forms.Binding("BindingContext.MyCoinColor", Xamarin.Forms.BindingMode.TwoWay, source: this));
            // This also uses the page as its source, so all palettes share one
            // ChangeMyCoinColorCommand from the page's binding context. No mode is given, so the
            // binding uses the default mode of CommandProperty. If the page's BindingContext lacks
            // this member, the binding just leaves the command unset instead of failing.
            colorPalette.SetBinding(global::Quatevik.Views.Controls.ColorPalette.CommandProperty, new Xamarin.Forms.Binding("BindingContext.ChangeMyCoinColorCommand", source: this));
            // The caller receives a palette whose bindings are already attached. Its own Color
            // resolves once it gets a binding context, while the page-sourced bindings resolve
            // against the page's BindingContext.
            return colorPalette;
        }
    }
}
