// Stand-in for the Infragistics application-styling object model, namespaces
// Infragistics.Win.AppStyling and .Definitions, as the styling runtime calls it. The styling
// engine itself (reading and writing .isl style libraries, applying styles to live controls) is
// not here: a style library keeps its style sets, resources and settings in memory, and the
// operations that belong to the engine's file format say so with NotSupportedException.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.IO;

namespace Infragistics.Win.AppStyling
{
    [Flags]
    public enum StyleLibraryCategories { Resources = 1, StyleSets = 2, All = Resources | StyleSets }
    public enum RoleState { Normal, Disabled, Active, HotTracked, Selected, Focused }
    public enum RoleSelectionAction { UIRole, ComponentRole, FilterByComponentRole }
    public enum ComponentRoleFilterState { None, Filtered }

    public class ApplicationStyleLibrary
    {
        public ResourceSettingsCollection Resources { get; } = new ResourceSettingsCollection();
        public StyleSetSettingsCollection StyleSets { get; } = new StyleSetSettingsCollection();
        public ColorCategoryCollection ColorCategories { get; } = new ColorCategoryCollection();
        public List<ComponentRoleInfo> ComponentRoles { get; } = new List<ComponentRoleInfo>();
        public List<SharedObjectInfo> SharedObjects { get; } = new List<SharedObjectInfo>();
        public RoleNodeCollection RootRoles { get; } = new RoleNodeCollection();
        public string DefaultStyleSet { get; set; }
        public Office2007ColorScheme Office2007ColorScheme { get; set; }
        public Color Office2007CustomBlendColor { get; set; }
        public Office2010ColorScheme Office2010ColorScheme { get; set; }
        public Color Office2010CustomBlendColor { get; set; }
        public Office2013ColorScheme Office2013ColorScheme { get; set; }
        public Color Office2013CustomBlendColor { get; set; }
        public Office2013Theme Office2013Theme { get; set; }

        public bool HasStyleInfo { get { return StyleSets.Count > 0 || Resources.Count > 0; } }

        /// <summary>
        /// Each Load throws before it reads the file or stream, so the library's collections keep
        /// what they held; Infragistics reads the .isl into them.
        /// </summary>
        public void Load(string fileName, bool validate) { throw IslFormat(); }
        public void Load(Stream stream) { throw IslFormat(); }
        public void Save(Stream stream) { throw IslFormat(); }
        public void Save(string fileName, StyleLibraryCategories categories) { throw IslFormat(); }
        public void Save(Stream stream, StyleLibraryCategories categories, bool validate) { throw IslFormat(); }
        public void LoadFromStyleManager(string styleLibraryName) { throw IslFormat(); }
        public void UpdateStyleManager(string styleLibraryName) { throw IslFormat(); }

        public StyleSetSettings GetTargetStyleSet(string componentRoleName)
        {
            foreach (StyleSetSettings set in StyleSets)
                if (Array.IndexOf(set.GetTargetComponents(), componentRoleName) >= 0) return set;
            return null;
        }

        public void CopyResource(string name)
        {
            var copy = Resources.Add(name + " Copy");
            copy.InitializeFrom(Resources[name]);
        }

        static NotSupportedException IslFormat()
        {
            return new NotSupportedException("Style libraries (.isl) belong to the styling engine, which this stand-in does not carry.");
        }
    }

    // Keyed lists: the style library's collections find their items by name.
    public class KeyedList<T> : IEnumerable where T : class
    {
        internal readonly List<T> items = new List<T>();
        readonly Func<T, string> key;

        internal KeyedList(Func<T, string> key) { this.key = key; }

        public int Count { get { return items.Count; } }
        public T this[string name] { get { return items.Find(i => key(i) == name); } }
        public bool Exists(string name) { return this[name] != null; }
        public void Remove(T item) { items.Remove(item); }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }
    }

    public class ResourceSettingsCollection : KeyedList<ResourceSettings>
    {
        public ResourceSettingsCollection() : base(r => r.Name) { }

        public ResourceSettings Add(string name)
        {
            var resource = new ResourceSettings { Name = name };
            items.Add(resource);
            return resource;
        }
    }

    public class StyleSetSettingsCollection : KeyedList<StyleSetSettings>
    {
        public StyleSetSettingsCollection() : base(s => s.Key) { }

        public StyleSetSettings Add(string key)
        {
            var set = new StyleSetSettings { Key = key };
            items.Add(set);
            return set;
        }
    }

    public class ColorCategoryCollection : KeyedList<ColorCategory>
    {
        public ColorCategoryCollection() : base(c => c.Name) { }
    }

    public class ColorCategory
    {
        public string Name { get; set; }
    }

    public class AppearanceSettings
    {
        public AppearanceBase Appearance { get; internal set; } = new AppearanceBase();
    }

    public class ResourceSettings : AppearanceSettings
    {
        public string Name { get; set; }

        public void InitializeFrom(ResourceSettings source)
        {
            Appearance = (AppearanceBase)source.Appearance.Clone();
        }
    }

    public class StyleSetSettings
    {
        readonly List<string> targets = new List<string>();

        public string Key { get; set; }
        public RoleStyleCollection RoleStyles { get; } = new RoleStyleCollection();
        public ComponentStyleCollection ComponentStyles { get; } = new ComponentStyleCollection();
        public SharedObjectCollection SharedObjects { get; } = new SharedObjectCollection();

        public string[] GetTargetComponents() { return targets.ToArray(); }
        public void AddTargetComponent(string name) { if (!targets.Contains(name)) targets.Add(name); }
        public void RemoveTargetComponent(string name) { targets.Remove(name); }
    }

    // The per-key settings lists of a style set: GetX(key, create) finds one, or makes it when asked.
    public class SettingsByKey<T> where T : class
    {
        readonly Dictionary<string, T> items = new Dictionary<string, T>();
        readonly Func<string, T> make;

        internal SettingsByKey(Func<string, T> make) { this.make = make; }

        internal T Get(string key, bool create)
        {
            T item;
            if (!items.TryGetValue(key, out item) && create) items[key] = item = make(key);
            return item;
        }
    }

    public class RoleStyleCollection : SettingsByKey<StyleSettings>
    {
        public RoleStyleCollection() : base(k => new StyleSettings(k)) { }
        public StyleSettings GetStyle(string key, bool create) { return Get(key, create); }
    }

    public class ComponentStyleCollection : SettingsByKey<ComponentStyleSettings>
    {
        public ComponentStyleCollection() : base(k => new ComponentStyleSettings { Key = k }) { }
        public ComponentStyleSettings GetComponentStyle(string key, bool create) { return Get(key, create); }
    }

    public class SharedObjectCollection : SettingsByKey<SharedObjectSettings>
    {
        public SharedObjectCollection() : base(k => new SharedObjectSettings { Key = k }) { }
        public SharedObjectSettings GetSharedObject(string key, bool create) { return Get(key, create); }
    }

    public class StyleSettings
    {
        internal StyleSettings(string key) { Key = key; States = new StateSettingsCollection(this); }

        public string Key { get; }
        public UIElementButtonStyle ButtonStyle { get; set; }
        public UIElementBorderStyle BorderStyle { get; set; }
        public StateSettingsCollection States { get; private set; }

        public void Reset()
        {
            ButtonStyle = UIElementButtonStyle.Default;
            BorderStyle = UIElementBorderStyle.Default;
            States = new StateSettingsCollection(this);
        }
    }

    public class StateSettingsCollection
    {
        readonly Dictionary<RoleState, StateSettings> states = new Dictionary<RoleState, StateSettings>();
        readonly StyleSettings owner;

        internal StateSettingsCollection(StyleSettings owner) { this.owner = owner; }

        public StateSettings GetState(RoleState state, bool create)
        {
            StateSettings settings;
            if (!states.TryGetValue(state, out settings) && create)
                states[state] = settings = new StateSettings(owner, state);
            return settings;
        }

        public void Remove(StateSettings settings) { states.Remove(settings.State); }
    }

    public class StateSettings : AppearanceSettings
    {
        internal StateSettings(StyleSettings owner, RoleState state) { Owner = owner; State = state; }

        public StyleSettings Owner { get; }
        public RoleState State { get; }
        public StateResourceList Resources { get; } = new StateResourceList();

        public bool ShouldSerialize() { return Resources.Count > 0; }

        // The state's appearance becomes a resource; promoted, the state takes the resource instead.
        public ResourceSettings CreateResource(string name, AppearancePropFlags properties, bool promote)
        {
            var resource = new ResourceSettings { Name = name, Appearance = (AppearanceBase)Appearance.Clone() };
            if (promote) { Appearance = new AppearanceBase(); Resources.Add(resource); }
            return resource;
        }

        public override string ToString() { return State.ToString(); }
    }

    // The resources a state takes, in order.
    public class StateResourceList : List<ResourceSettings>
    {
        public void MoveUp(string name) { Move(name, -1); }
        public void MoveDown(string name) { Move(name, 1); }

        void Move(string name, int by)
        {
            int i = FindIndex(r => r.Name == name);
            if (i < 0 || i + by < 0 || i + by >= Count) return;
            var r0 = this[i];
            RemoveAt(i);
            Insert(i + by, r0);
        }
    }

    public class ComponentStyleSettings
    {
        public string Key { get; set; }
        public CustomPropertyManager CustomProperties { get; } = new CustomPropertyManager();
    }

    public class SharedObjectSettings
    {
        public string Key { get; set; }
        public CustomPropertyManager CustomProperties { get; } = new CustomPropertyManager();
    }

    // The component-specific properties of a component role; the engine defines them per control.
    public class CustomPropertyManager
    {
    }

    public class RoleNode
    {
        public string Name { get; set; }
        public RoleNode Parent { get; set; }
        public RoleNodeCollection Nodes { get; } = new RoleNodeCollection();
        public Definitions.SupportedRoleProperties SupportedProperties { get; set; }

        public bool IsPropertySupported(Definitions.SupportedRoleProperties property)
        {
            return (SupportedProperties & property) != 0;
        }
    }

    public class RoleNodeCollection : List<RoleNode>
    {
    }

    public class ComponentRoleInfo
    {
        public string Name { get; set; }
        public RoleNodeCollection RelatedRoles { get; } = new RoleNodeCollection();
    }

    public class SharedObjectInfo
    {
        public string Name { get; set; }
        public RoleNodeCollection RelatedRoles { get; } = new RoleNodeCollection();
    }

    // The application-wide styling: the style libraries loaded by name and the Office colour settings.
    public static class StyleManager
    {
        public static Office2007ColorScheme Office2007ColorScheme { get; set; }
        public static Color Office2007CustomBlendColor { get; set; }
        public static string DesignerDefaultStyleSetName { get; private set; }

        public static void SetDesignerDefaultStyleSetName(string name, bool invokeStyleChange)
        {
            DesignerDefaultStyleSetName = name;
        }

        public static void Load(Stream stream, bool invokeStyleChange, string styleLibraryName)
        {
            throw new NotSupportedException("Style libraries (.isl) belong to the styling engine, which this stand-in does not carry.");
        }
    }

    // A component role as the running application names it, for the role selection tooltips.
    public class ComponentRole
    {
        public string Name { get; set; }
        public string StyleLibraryName { get; set; }
    }

    public static class RoleSelectionUI
    {
        public static event QueryDisplayRoleUIEventHandler QueryDisplayRoleUI;
        public static event RoleSelectedEventHandler RoleSelected;

    }

    public delegate void QueryDisplayRoleUIEventHandler(object sender, QueryDisplayRoleUIEventArgs e);
    public delegate void RoleSelectedEventHandler(object sender, RoleSelectedEventArgs e);

    public class QueryDisplayRoleUIEventArgs : EventArgs
    {
        public ComponentRole ComponentRole { get; set; }
        public bool CanDisplaySelectionUI { get; set; }
        public ComponentRoleFilterState FilterState { get; set; }
    }

    public class RoleSelectedEventArgs : EventArgs
    {
        public ComponentRole ComponentRole { get; set; }
        public RoleSelectionAction Action { get; set; }
        public string RoleName { get; set; }
        public string ComponentRoleName { get; set; }
    }
}

namespace Infragistics.Win.AppStyling.Definitions
{
    [Flags]
    public enum SupportedRoleProperties { None = 0, BorderStyle = 1, ButtonStyle = 2 }
}
