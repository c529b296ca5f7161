/*
 * Collection editor for compass ticks. Its pool holds a single CompassTickEditorPlugIn, and every
 * CompassTick item is edited by that shared pool entry. Types lists CompassTick as the only item
 * type offered.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;

using Solvonex.Classes;
using Solvonex.Interfaces;
using Solvonex.Design.Plugin.EditorControls;

namespace Solvonex.Design {
  #region CompassTickCollectionEditorPlugIn Class

  /// <summary>
  /// Summary description for CompassTickCollectionEditorPlugIn.
  /// </summary>
  [DesignerCategory("code"), ToolboxItem(false)]
  public class CompassTickCollectionEditorPlugIn : PlugInCollection {
    #region Public methods

    public CompassTickCollectionEditorPlugIn() {
      Title = "Tick Collection Editor";
    }

    #endregion

    #region Overridden Methods

    protected override PlugInStandard[] CreatePlugInPool() {
      return new PlugInStandard[] { new CompassTickEditorPlugIn() };
    }

    protected override PlugInStandard GetClassPlugIn(object value) {
      // Values that are not a CompassTick get no editor.
      if(value is CompassTick)return PlugInPool[0];
      return null;
    }

    protected override int GetPlugInIndex(object value) {
      // Both branches return 0, so every value maps to pool index 0, whatever its type.
      if(value is CompassTick)return 0;
      return 0;
    }

    #endregion

    #region Properties

    protected override Type[] Types {
      get {return new Type[]{typeof(CompassTick)};}
    }

    #endregion
  }

  #endregion
}
