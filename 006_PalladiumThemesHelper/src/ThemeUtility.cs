/*
 * Static helpers for theme work: looking up resources by key in the application's merged
 * dictionaries, walking the visual tree for elements of a type, snapping a point to a grid of
 * cell-sized steps, and testing whether two rectangles overlap. The methods read no shared state
 * and can be called in any order; only resource lookup depends on Application.Current.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Media;

namespace Palladium.Themes.Helper
{
    public class ThemeUtility
    {
        public static bool IsApplicationActiveted { get; set; }

        public enum NearestPointDirection
        {
            Auto,
            TopRight,
            BottomLeft,
            BottomRight
        }

        /// <summary>
        /// Searches only the merged dictionaries, in order, and returns the first match; a key held
        /// only in Application.Current.Resources itself is not found. A found value of another type
        /// throws on the cast.
        /// </summary>
        public static T GetResourceByKeyOfType<T>(string key)
        {
            if (string.IsNullOrWhiteSpace(key))
                return default(T);
            var app = Application.Current;
            return (T)(app.Resources.MergedDictionaries.Where(dictionary => dictionary.Contains(key)).Select(x => x[key]).FirstOrDefault() ?? default(T));
        }

        /// <summary>
        /// Same search as the generic version, but untyped; null when the key is blank or absent.
        /// </summary>
        public static object GetResourceByKeyOfType(string key)
        {
            if (string.IsNullOrWhiteSpace(key))
                return null;

            var app = Application.Current;
            return app.Resources.MergedDictionaries.Where(dictionary => dictionary.Contains(key)).Select(x => x[key]).FirstOrDefault();
        }

        /// <summary>
        /// Depth-first: each child is yielded before its descendants, and depObj itself is never
        /// yielded.
        /// </summary>
        public static IEnumerable<T> FindVisualChildren<T>(DependencyObject depObj) where T : DependencyObject
        {
            if (depObj == null) yield break;
            for (var i = 0; i < VisualTreeHelper.GetChildrenCount(depObj); i++)
            {
                var child = VisualTreeHelper.GetChild(depObj, i);
                if (child is T)
                    yield return (T)child;

                foreach (var childOfChild in FindVisualChildren<T>(child))
                    yield return childOfChild;
            }
        }

        /// <summary>
        /// Uses only rect's size as the grid step, and a coordinate on an exact multiple still
        /// steps past it. Example: refPoint (25, -17), rect 10 by 10: the absolute point (25, 17)
        /// steps result to (30, 20); Auto gives (20, 10), TopRight (30, 10), then the negative Y
        /// sign is restored, giving (20, -10) or (30, -10).
        /// </summary>
        public static Point FindNearestPoint(Point refPoint, Rect rect, NearestPointDirection direction = NearestPointDirection.Auto)
        {
            var point = new Point(Math.Abs(refPoint.X), Math.Abs(refPoint.Y));
            var result = new Point(0, 0);
            while (result.X <= point.X) result.X += rect.Width;
            while (result.Y <= point.Y) result.Y += rect.Height;

            Point value;
            switch (direction)
            {
                case NearestPointDirection.TopRight: value = new Point(result.X, result.Y - rect.Height); break;
                case NearestPointDirection.BottomLeft: value = new Point(result.X - rect.Width, result.Y); break;
                case NearestPointDirection.BottomRight: value = new Point(result.X, result.Y); break;
                default: value = new Point(result.X - rect.Width, result.Y - rect.Height); break;
            }
            if (refPoint.X < 0) value.X = -value.X;
            if (refPoint.Y < 0) value.Y = -value.Y;
            return value;
        }

        /// <summary>
        /// Edges are inclusive, so rectangles that only touch count as overlapping: a at X 0 width
        /// 10 and b at X 10 match on X because 10 lies in [0, 10].
        /// </summary>
        public static bool IsRectOverlap(Rect a, Rect b)
        {
            var overlapX = ValueInRange(a.X, b.X, b.X + b.Width) || ValueInRange(b.X, a.X, a.X + a.Width);
            var overlapY = ValueInRange(a.Y, b.Y, b.Y + b.Height) || ValueInRange(b.Y, a.Y, a.Y + a.Height);
            return overlapX && overlapY;
        }

        private static bool ValueInRange(double value, double min, double max)
        {
            return (value >= min) && (value <= max);
        }
    }
}
