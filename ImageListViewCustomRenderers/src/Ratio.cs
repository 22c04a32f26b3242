/*
 * Holds an integer pair a:b whose equality compares the two as fractions and which prints as a:b.
 */
namespace ImageListView.CustomRenderers
{
    internal struct Ratio
    {
        public int a;
        public int b;

        public Ratio(int a, int b)
        {
            this.a = a;
            this.b = b;
        }

        public static bool operator ==(Ratio x, Ratio y)
        {
            // If either b is zero only a is compared, so 3:0 equals 3:5.
            if (x.b == 0 || y.b == 0)
                return x.a == y.a;
            // a/b == c/d
            // a*d == b*c
            return x.a * y.b == x.b * y.a;
        }

        public static bool operator !=(Ratio x, Ratio y)
        {
            return !(x == y);
        }

        public override string ToString()
        {
            return string.Format("{0}:{1}", a, b);
        }
    }
}
