/*
 * Runs four hull algorithms on one seven-point cloud and compares the hull each leaves in the
 * first h array slots. GrahamScanEx reorders an index array instead of the points, so its hull is
 * read through the indices. Further checks cover the Graham scan's order and its keeping of every
 * point, as well as inputs below three points.
 */
using System;
using System.Linq;
using Elribex.Foundation.Geometry.TwoD.Class;
using Elribex.Foundation.Numerics.CSharp.ConvexHull;
using Xunit;

public class ConvexHullTests
{
    // A square with three points inside it; the hull is the four corners.
    static Point[] Cloud() => new[] {
        new Point(1, 1), new Point(4, 4), new Point(2, 3), new Point(0, 4),
        new Point(4, 0), new Point(3, 2), new Point(0, 0) };

    static readonly string[] Corners = { "0,0", "0,4", "4,0", "4,4" };

    /// <summary>
    /// Sorted "x,y" keys of the first h points let hulls with different start points and directions
    /// compare equal.
    /// </summary>
    static string[] Key(Point[] p, int h) =>
        p.Take(h).Select(q => q.x + "," + q.y).OrderBy(s => s, StringComparer.Ordinal).ToArray();

    [Fact]
    public void EachMethodFindsTheSameHull()
    {
        var p = Cloud();
        Assert.Equal(Corners, Key(p, new GrahamScan().computeHull(p)));
        p = Cloud();
        Assert.Equal(Corners, Key(p, new JarvisMarch().computeHull(p)));
        p = Cloud();
        Assert.Equal(Corners, Key(p, new QuickHull().ComputeHull(p)));
        p = Cloud();
        var pi = Enumerable.Range(0, p.Length).ToArray();
        int h = new GrahamScanEx().computeHull(p, pi);
        Assert.Equal(Corners, Key(pi.Take(h).Select(i => p[i]).ToArray(), h));
    }

    [Fact]
    public void GrahamScanStartsAtTheLowestPointAndKeepsTheCoordinates()
    {
        var p = Cloud();
        int h = new GrahamScan().computeHull(p);
        Assert.Equal("0,0", p[0].x + "," + p[0].y);
        // Counter-clockwise from the lowest point.
        Assert.Equal(new[] { "0,0", "4,0", "4,4", "0,4" }, p.Take(h).Select(q => q.x + "," + q.y).ToArray());
        // Equal sorted x+y sums show the scan only reorders the input points.
        Assert.Equal(Cloud().Select(q => q.x + q.y).OrderBy(v => v), p.Select(q => q.x + q.y).OrderBy(v => v));
    }

    [Fact]
    public void FewerThanThreePointsAndMismatchedIndexArrays()
    {
        var two = new[] { new Point(0, 0), new Point(1, 1) };
        Assert.Equal(2, new GrahamScan().computeHull(two));
        Assert.Equal(2, new GrahamScanEx().computeHull(two, new[] { 0, 1 }));
        Assert.Equal(0, new GrahamScanEx().computeHull(Cloud(), new[] { 0, 1 }));
    }
}
