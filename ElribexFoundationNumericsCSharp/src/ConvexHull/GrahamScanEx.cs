/*
 * Runs the same hull pass as GrahamScan, but every swap, comparison and sort works on the index
 * array pi. As a result p keeps its order, and the hull comes back as the first h entries of pi.
 * The Point objects themselves are still shifted by both makeRelTo passes. pi should be a
 * permutation of 0 to n-1, because a repeated index would shift the same point twice.
 */
using System;
using Elribex.Foundation.Geometry.TwoD.Class;

namespace Elribex.Foundation.Numerics.CSharp.ConvexHull
{
    public class GrahamScanEx
    {
        private Point[] p;
        private int[] pi;
        private int n, h = 0;

        public int computeHull(Point[] p, Int32[] pi)
        {
            this.p = p; this.pi = pi;
            // If the two arrays differ in length, the method returns 0 and does no work.
            if (p.Length != pi.Length) return 0;
            n = p.Length;
            if (n < 3) return n;
            h = 0;
            grahamScan();
            return h;
        }

        private void grahamScan()
        {
            // indexOfLowestPoint returns a position in pi, not in p, and that is what exchange
            // expects.
            exchange(0, indexOfLowestPoint());
            Point origin = new Point(p[pi[0]]);
            makeRelTo(origin);
            sort();
            makeRelTo(origin.reversed());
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
            // Only the indices move; each Point stays at its own slot in p.
            int t = pi[i];
            pi[i] = pi[j];
            pi[j] = t;
        }

        private void makeRelTo(Point p0)
        {
            Point q = new Point(p0);
            for (int i = 0; i < n; ++i) p[pi[i]].makeRelTo(q);
        }

        private int indexOfLowestPoint()
        {
            int i;
            int min = 0;
            for (i = 1; i < n; ++i)
                if (p[pi[i]].y < p[pi[min]].y || p[pi[i]].y == p[pi[min]].y && p[pi[i]].x < p[pi[min]].x)
                    min = i;
            return min;
        }

        private bool isConvex(int i)
        {
            return p[pi[i]].isConvex(p[pi[i - 1]], p[pi[i + 1]]);
        }

        private void sort()
        {
            quicksort(1, n - 1);
        }

        /// <summary>
        /// The pivot is the Point itself rather than its slot, so it stays fixed while exchange
        /// reorders pi.
        /// </summary>
        private void quicksort(int lo, int hi)
        {
            int i = lo;
            int j = hi;
            Point p0 = p[pi[(lo + hi) / 2]];
            while (i <= j)
            {
                while (p[pi[i]].isLess(p0)) ++i;
                while (p0.isLess(p[pi[j]])) --j;
                if (i <= j) exchange(i++, j--);
            }
            if (lo < j) quicksort(lo, j);
            if (i < hi) quicksort(i, hi);
        }
    }
}
