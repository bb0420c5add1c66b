/*
 * Builds the hull by gift-wrapping. Starting at the lowest point, each step swaps the current hull
 * point into slot h and then picks the point that isLess ranks first relative to it. The walk ends
 * when that pick is index 0, the start, which leaves h hull points at p[0] to p[h-1].
 */
using Elribex.Foundation.Geometry.TwoD.Class;

namespace Elribex.Foundation.Numerics.CSharp.ConvexHull
{
    public class JarvisMarch
    {
        Point[] p;
        int n;
        int h = 0;

        public int computeHull(Point[] p)
        {
            this.p = p;
            n = p.Length;
            h = 0;
            jarvisMarch();
            return h;
        }

        private void jarvisMarch()
        {
            int k = indexOfLowestPoint();
            do
            {
                exchange(h, k);
                k = indexOfRightmostPointFrom(p[h]);
                ++h;
            } while (k > 0);
        }

        private int indexOfLowestPoint()
        {
            int i;
            int min = 0;
            for (i = 1; i < n; ++i)
                if (p[i].y < p[min].y || p[i].y == p[min].y && p[i].x < p[min].x)
                    min = i;
            return min;
        }

        private int indexOfRightmostPointFrom(Point q)
        {
            // Starting at k = 0 makes the start point the default pick, and a strict comparison
            // keeps the earlier index on ties.
            int k = 0;
            for (int i = 1; i < n; ++i)
                if (p[i].relTo(q).isLess(p[k].relTo(q)))
                    k = i;
            return k;
        }

        private void exchange(int i, int j)
        {
            Point t = p[i];
            p[i] = p[j];
            p[j] = t;
        }
    }
}
