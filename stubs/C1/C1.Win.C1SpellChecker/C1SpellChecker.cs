// Stand-in for ComponentOne C1.Win.C1SpellChecker (C1SpellChecker and its dictionaries), written
// from 001's calls: the forms name the dictionary files and switch spell checking on for text
// boxes. No dictionary engine is at hand, so the checker records which controls it watches and
// marks nothing as misspelt.
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace C1.Win.C1SpellChecker
{
    public class SpellDictionaryBase
    {
        public string FileName { get; set; }
    }

    public class SpellDictionary : SpellDictionaryBase { }

    public class UserDictionary : SpellDictionaryBase { }

    public class C1SpellChecker : Component, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }

        private readonly HashSet<Control> _active = new HashSet<Control>();
        private readonly HashSet<Control> _checked = new HashSet<Control>();

        public C1SpellChecker() { }
        public C1SpellChecker(IContainer container) : this() { container?.Add(this); }

        public SpellDictionary MainDictionary { get; } = new SpellDictionary();
        public UserDictionary UserDictionary { get; } = new UserDictionary();

        public void SetActiveSpellChecking(Control control, bool value) => Set(_active, control, value);
        public bool GetActiveSpellChecking(Control control) => _active.Contains(control);
        public void SetSpellChecking(Control control, bool value) => Set(_checked, control, value);

        private static void Set(HashSet<Control> set, Control c, bool on)
        {
            if (c == null) return;
            if (on) set.Add(c); else set.Remove(c);
        }
    }
}
