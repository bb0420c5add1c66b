/*
 * Reorders a point array in place so the convex hull points sit at p[0] to p[h-1], and returns h.
 * The lowest point goes to the front, the rest are quicksorted by isLess relative to it, and then
 * one pass drops points that fail isConvex. The working state is held in fields that computeHull
 * sets.
 */
using Elribex.Foundation.Geometry.TwoD.Class;

namespace Elribex.Foundation.Numerics.CSharp.ConvexHull
{
    public class GrahamScan
    {
        private Point[] p;
        private int n, h = 0;

        public int computeHull(Point[] p)
        {
            this.p = p;
            n = p.Length;
            // Fewer than three points are returned unchanged as their own hull.
            if (n < 3) return n;
            h = 0;
            grahamScan();
            return h;
        }

        private void grahamScan()
        {
            exchange(0, indexOfLowestPoint());
            // A separate copy is needed because p[0] itself is shifted by the makeRelTo loop.
            Point origin = new Point(p[0]);
            makeRelTo(origin);
            sort();
            makeRelTo(origin.reversed());
            // The first three sorted points are kept as the start. For each later point, the point
            // before it is pushed past the hull end while isConvex fails: exchange(m - 1, m--)
            // swaps the two, then shrinks the hull by one.
            int m = 3, i = 3;
            while (i < n)
            {
                exchange(m, i);
                while (!isConvex(m - 1))
                    exchange(m - 1, m--);
                ++i;
                ++m;
            }
            h = m;
        }

        private void exchange(int i, int j)
        {
            Point t = p[i];
            p[i] = p[j];
            p[j] = t;
        }

        private void makeRelTo(Point p0)
        {
            Point q = new Point(p0);
            for (int i = 0; i < n; ++i) p[i].makeRelTo(q);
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

        private bool isConvex(int i)
        {
            return p[i].isConvex(p[i - 1], p[i + 1]);
        }

        private void sort()
        {
            // Index 0 holds the origin, so it is left out of the sort.
            quicksort(1, n - 1);
        }

        private void quicksort(int lo, int hi)
        {
            int i = lo;
            int j = hi;
            Point p0 = p[(lo + hi) / 2];
            while (i <= j)
            {
                while (p[i].isLess(p0)) ++i;
                while (p0.isLess(p[j])) --j;
                if (i <= j) exchange(i++, j--);
            }
            if (lo < j) quicksort(lo, j);
            if (i < hi) quicksort(i, hi);
        }
    }
}
