using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Windows.Forms;
using System.ComponentModel.Design;
using System.ComponentModel;

namespace BrightIdeasSoftware.Design
{
    /// <summary>
    /// Provide a user interface to create columns for ObjectListViews at design time
    /// </summary>
    public class OLVColumnCollectionEditor : CollectionEditor
    {
        public OLVColumnCollectionEditor(Type t)
            : base(t)
        {
        }

        /// <summary>
        /// Items added in the designer are created as OLVColumn instances.
        /// </summary>
        protected override Type CreateCollectionItemType()
        {
            return typeof(OLVColumn);
        }

        /// <summary>
        /// Edit the collection of columns
        /// </summary>
        /// <param name="context"></param>
        /// <param name="provider"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            if (context == null)
                throw new ArgumentNullException("context");
            if (provider == null)
                throw new ArgumentNullException("provider");

            ObjectListView olv = context.Instance as ObjectListView;
            Debug.Assert(olv != null, "Instance must be an ObjectListView");

            // Let the base class handle the UI.  We have to supply all the available columns, not just the 
            // ones being displayed
            base.EditValue(context, provider, olv.AllColumns);

            // Clear out any editing done and let the collection be rebuilt normally by the framework
            List<OLVColumn> filteredColumns = olv.GetFilteredColumns(View.Details);
            // The base editor worked on AllColumns, so Columns is rebuilt from the columns visible
            // in Details view. This drops hidden columns while keeping them in AllColumns.
            olv.Columns.Clear();
            olv.Columns.AddRange(filteredColumns.ToArray());
            return olv.Columns;
        }

        /// <summary>
        /// For an OLVColumn, display the original column details if it is anything except the default
        /// (Text, left, 60px)
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        protected override string GetDisplayText(object value)
        {
            OLVColumn col = value as OLVColumn;
            // Plain columns show the base text. Columns with an AspectName show both, for example
            // "Name : CustomerName".
            if (col == null || String.IsNullOrEmpty(col.AspectName))
                return base.GetDisplayText(value);
            else
                return String.Format("{0} : {1}", base.GetDisplayText(value), col.AspectName);
        }
    }
}
