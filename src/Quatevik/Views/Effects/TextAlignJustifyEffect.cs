/*
 * Routes to the platform effect registered under the given group-qualified name.
 */
using Xamarin.Forms;

namespace Quatevik.Views.Effects
{
    public class TextAlignJustifyEffect : RoutingEffect
    {
        public TextAlignJustifyEffect() : base("QuatevikEffects.TextAlignJustifyEffect")
        {

        }
    }
}
