/*
 * Keeps themes keyed by their Name; TryGetValue reports a miss instead of throwing, even while
 * KeyedCollection has not yet created its lookup Dictionary.
 */
using System.Collections.ObjectModel;

namespace C1.Win.C1Themes
{
    #region C1ThemeCollection
    public class C1ThemeCollection : KeyedCollection<string, C1Theme>
    {
        protected override string GetKeyForItem(C1Theme item)
        {
            return item.Name;
        }

        public bool TryGetValue(string key, out C1Theme theme)
        {
            if (this.Dictionary == null)
            {
                theme = null;
                return false;
            }
            return this.Dictionary.TryGetValue(key, out theme);
        }
    }
}
#endregion
