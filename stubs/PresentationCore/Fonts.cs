// Stand-in for WPF's PresentationCore under Mono, continued (see UIElement.cs): the font weights that 073's leave windows
// give the contract-hour box of the chosen day and the others, kept as their OpenType weight. Nothing is drawn.
namespace System.Windows
{
    public struct FontWeight
    {
        private readonly int weight;

        internal FontWeight(int weight) { this.weight = weight; }

        public int ToOpenTypeWeight() { return weight; }
    }

    public static class FontWeights
    {
        public static FontWeight Normal { get { return new FontWeight(400); } }
        public static FontWeight UltraBold { get { return new FontWeight(800); } }
    }
}
