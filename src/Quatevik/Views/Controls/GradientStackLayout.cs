/*
 * Gives a stack layout a start and end colour pair, and each setter announces a real change by
 * property name.
 */
using Xamarin.Forms;
using Xamarin.Forms.Xaml;

namespace Quatevik.Views.Controls
{
    public class GradientStackLayout : StackLayout
    {
        private Color startColor;
        private Color endColor;

        public Color StartColor
        {
            set
            {
                if (startColor == value) return;
                startColor = value;
                // The string must match the property's name, since listeners filter change events
                // by it.
                OnPropertyChanged("StartColor");
            }
            get => startColor;
        }

        public Color EndColor
        {
            set
            {
                if (endColor == value) return;
                endColor = value;
                OnPropertyChanged("EndColor");
            }
            get => endColor;
        }
    }
}
