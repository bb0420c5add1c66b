/*
 * Runs a quickhull that reorders p in place so the hull points gather at p[0] to p[h-1], and
 * returns h. The lowest point seeds the hull, and a short leftward line from it starts the
 * recursion. Each call takes the point furthest from its line, splits the range with isRightOf
 * against the two lines through that point, and recurses on each side. The far point is emitted
 * between the two recursive calls.
 */
using Elribex.Foundation.Geometry.TwoD.Class;

namespace Elribex.Foundation.Numerics.CSharp.ConvexHull
{
    public class QuickHull
    {
        private static double eps = 0.001;
        private Point[] p;
        int n, h;

        public int ComputeHull(Point[] p)
        {
            this.p = p;
            n = p.Length;
            h = 0;
            quickHull();
            return h;
        }

        private void quickHull()
        {
            exchange(0, indexOfLowestPoint());
            ++h;
            // eps only sets the direction of this start line: its second point lies 0.001 to the
            // left of p[0], at the same height.
            Line g = new Line(p[0], p[0].moved(-eps, 0));
            computeHullPoints(g, 1, n - 1);
        }

        private void computeHullPoints(Line g, int lo, int hi)
        {
            if (lo > hi) return;
            int i = indexOfFurthestPoint(g, lo, hi);
            Line n1 = new Line(g.P0, p[i]);
            Line n2 = new Line(p[i], g.P1);
            // The far point is parked at hi so the partition over lo to hi-1 leaves it alone.
            // After the first recursion it moves to k and then on to hull slot h.
            exchange(i, hi);
            int k = partition(n1, lo, hi - 1);
            computeHullPoints(n1, lo, k - 1);
            exchange(hi, k);
            exchange(k, h);
            ++h;
            int j = partition(n2, k + 1, hi);
            computeHullPoints(n2, k + 1, j - 1);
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

        private void exchange(int i, int j)
        {
            Point t = p[i];
            p[i] = p[j];
            p[j] = t;
        }

        private int indexOfFurthestPoint(Line g, int lo, int hi)
        {
            int argmax = lo, i;
            double area;
            // max starts at 0, so points with negative -area2 are never chosen. If no point has a
            // positive value, the pick is the zero-area point with the largest x, or else lo.
            double max = 0.0;

            for (i = lo; i <= hi; ++i)
            {
                area = -p[i].area2(g);
                if (area > max || (area == max && p[i].x > p[argmax].x))
                {
                    max = area;
                    argmax = i;
                }
            }
            return argmax;


        }

        /// <summary>
        /// Two-pointer split: points for which isRightOf holds end up before the returned index,
        /// and the rest from that index on. It returns lo if none qualify and hi + 1 if all do.
        /// </summary>
        int partition(Line g, int lo, int hi)
        {
            int i = lo, j = hi;
            while (i <= j)
            {
                while (i <= j && p[i].isRightOf(g)) ++i;
                while (i <= j && !p[j].isRightOf(g)) --j;
                if (i <= j) exchange(i++, j--);
            }
            return i;
        }
    }
}
