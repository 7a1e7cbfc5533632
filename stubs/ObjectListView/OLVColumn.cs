// Stand-in for ObjectListView's OLVColumn (namespace BrightIdeasSoftware), which no registry serves
// here: a column that takes its value from each row object, through AspectGetter or else the
// property named by AspectName, and shows it as text.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace BrightIdeasSoftware
{
    public class OLVColumn : ColumnHeader
    {
        public OLVColumn()
        {
            IsVisible = true;
        }

        public OLVColumn(string title, string aspectName) : this()
        {
            Text = title;
            AspectName = aspectName;
        }

        /// <summary>Name of the row object's property (or field) that gives the value.</summary>
        public string AspectName { get; set; }

        [Browsable(false)]
        public AspectGetterDelegate AspectGetter { get; set; }

        [Browsable(false)]
        public AspectToStringConverterDelegate AspectToStringConverter { get; set; }

        /// <summary>Format string applied to the value when there is no converter.</summary>
        public string AspectToStringFormat { get; set; }

        public bool IsEditable { get; set; }

        public bool IsVisible { get; set; }

        /// <summary>When true, the column takes the width the other columns leave.</summary>
        public bool FillsFreeSpace { get; set; }

        /// <summary>The value this column shows for the row object.</summary>
        public object GetValue(object rowObject)
        {
            if (rowObject == null)
                return null;
            if (AspectGetter != null)
                return AspectGetter(rowObject);
            if (string.IsNullOrEmpty(AspectName))
                return null;
            object value = rowObject;
            foreach (string part in AspectName.Split('.'))
            {
                if (value == null)
                    return null;
                Type type = value.GetType();
                var property = type.GetProperty(part);
                if (property != null)
                {
                    value = property.GetValue(value, null);
                    continue;
                }
                var field = type.GetField(part);
                if (field == null)
                    return null;
                value = field.GetValue(value);
            }
            return value;
        }

        /// <summary>The text this column shows for the row object.</summary>
        public string GetStringValue(object rowObject)
        {
            return ValueToString(GetValue(rowObject));
        }

        public string ValueToString(object value)
        {
            if (AspectToStringConverter != null)
                return AspectToStringConverter(value) ?? string.Empty;
            if (value == null)
                return string.Empty;
            if (!string.IsNullOrEmpty(AspectToStringFormat))
                return string.Format(AspectToStringFormat, value);
            return value.ToString();
        }
    }
}
