/*
 * Typed wrapper over CollectionBase for CompassTick items. The indexer and the add, insert, remove
 * and search methods forward to the untyped List. Reset rebuilds an eight-point compass rose.
 * GetPlugIn supplies the collection editor, and the parameterless constructor passes null as the
 * owning component.
 */
using System;
using System.Collections;
using System.ComponentModel.Design.Serialization;
using System.Drawing.Design;
using System.Xml.Serialization;

using Solvonex.Classes;
using Solvonex.Design;
using Solvonex.Interfaces;

namespace Solvonex.Classes {
#region CompassTickCollection Class

  /// <summary>
  /// Collection of CompassTick`s.
  /// </summary>
  public class CompassTickCollection : CollectionBase {
    #region Overridden Methods

    protected override Solvonex.Design.PlugInStandard GetPlugIn(){ return new CompassTickCollectionEditorPlugIn(); }

    protected override string GetPlugInTitle(){ return "Tick Collection"; }

    #endregion

    #region Public methods

    public CompassTickCollection() : base(null) {}

    public CompassTickCollection(IComponentBase componentBase) : base(componentBase) {}

    #endregion

    #region Overriden methods

    /// <summary>
    /// Indexer.
    /// </summary>
    public new CompassTick this[int index]{
      // An item that is not a CompassTick comes back as null through the as cast rather than
      // throwing.
      get{ return List[index] as CompassTick; }
      set{ List[index] = value; }
    }

    /// <summary>
    /// Copies through the non-generic ICollection.CopyTo, so the array needs room for every item
    /// from index onward.
    /// </summary>
    public void CopyTo(CompassTick[] array, int index) { ((ICollection)this).CopyTo(array, index); }

    public int Add(CompassTick value) { return List.Add(value); }

    public void Insert(int index, CompassTick value) { List.Insert(index, value); }

    public void Remove(CompassTick value) { List.Remove(value); }

    public int IndexOf(CompassTick value) { return List.IndexOf(value); }

    public bool Contains(CompassTick value) { return List.Contains(value); }

    /// <summary>
    /// Clears the list, then builds eight ticks 45 degrees apart, labelled N, NE, E, SE, S, SW, W
    /// and NW in order of rising angle. For example, index 3 is SE at 135.
    /// </summary>
    public override void Reset() {
      Clear();

      #region Ticks defaults

      // Every new tick already starts at angle 0 with text "N", so index 0 is set to values it
      // already holds.
      for(int i = 0; i < 8; i++)Add(new CompassTick());
      this[0].Angle = 0;
      this[0].Text = "N";
      this[1].Angle = 45;
      this[1].Text = "NE";
      this[2].Angle = 90;
      this[2].Text = "E";
      this[3].Angle = 135;
      this[3].Text = "SE";
      this[4].Angle = 180;
      this[4].Text = "S";
      this[5].Angle = 225;
      this[5].Text = "SW";
      this[6].Angle = 270;
      this[6].Text = "W";
      this[7].Angle = 315;
      this[7].Text = "NW";

      #endregion
    }

    #endregion
  }
  #endregion
}
