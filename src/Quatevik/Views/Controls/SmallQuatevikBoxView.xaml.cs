/*
 * A small box control that shows its two home lines only while its bindable IsHome flag is true;
 * the flag defaults to false and binds two-way.
 */
using Quatevik.Dto;
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace Quatevik.Views.Controls
{
    public partial class SmallQuatevikBoxView : ContentView
    {
        public static readonly BindableProperty IsHomeProperty = BindableProperty.Create("IsHome", typeof(bool), typeof(QuatevikBoxView), false, BindingMode.TwoWay);
        public bool IsHome
        {
            get { return (bool)GetValue(IsHomeProperty); }
            set
            {
                // Skips equal values so no change notification is raised.
                if (IsHome == value)
                    return;
                SetValue(IsHomeProperty, value);
                OnPropertyChanged();
            }
        }

        public SmallQuatevikBoxView()
        {
            InitializeComponent();
            // Runs after InitializeComponent, which creates the named lines; using this as the
            // source makes each line's visibility follow IsHome.
            HomeLine1.SetBinding(IsVisibleProperty, new Binding("IsHome", source: this));
            HomeLine2.SetBinding(IsVisibleProperty, new Binding("IsHome", source: this));
        }
    }
}
