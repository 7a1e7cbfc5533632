// Stand-in for ObjectListView's delegate types (namespace BrightIdeasSoftware), which no registry
// serves here: how a column gets a value from a row object and turns it into text.
namespace BrightIdeasSoftware
{
    /// <summary>Returns the value a column shows for a row object.</summary>
    public delegate object AspectGetterDelegate(object rowObject);

    /// <summary>Turns a column's value into the text shown.</summary>
    public delegate string AspectToStringConverterDelegate(object value);

    /// <summary>Handles the cell-edit events of an ObjectListView.</summary>
    public delegate void CellEditEventHandler(object sender, CellEditEventArgs e);

    /// <summary>Handles the event raised before an ObjectListView sorts.</summary>
    public delegate void BeforeSortingEventHandler(object sender, BeforeSortingEventArgs e);
}
