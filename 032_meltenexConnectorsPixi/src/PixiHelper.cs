/*
 * Turns text found in XML rows into plain .NET values and turns typed object lists into
 * DataTables. Row lookups go through GetFieldValue. The table side reads a type's properties once
 * through GetProperties, builds matching columns in GetEmptyDataTable, then fills one row per item
 * with ToDataRow. The same property collection serves both steps, so column names and row values
 * line up.
 */
using System;
using System.ComponentModel;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;
using System.Data;
using System.Net;

namespace meltenex.Connectors.Pixi
{
	public static class PixiHelper
	{
		/// <summary>
		/// returns true if the input string is "1", "y" or "j" (ignores lowercase/uppercase)
		/// </summary>
		public static Boolean GetBool(String val)
		{
			// Throws on null input. Surrounding spaces are ignored, so " Y " counts as true.
			String _d = val.Trim().ToLower();
			if (_d == "1" || _d == "y" || _d == "j") return true;
			return false;
		}

		/// <summary>
		/// Returns an empty string instead of null if field is missing, makes working with returned values easier
		/// </summary>
		public static String GetFieldValue(IEnumerable<XElement> pRow, String pField, String pDefault = "")
		{
			// Takes the first element whose local name equals pField, ignoring case and namespace.
			// An element that is present but empty yields "", not pDefault.
			var _Data = pRow.FirstOrDefault(c => c.Name.LocalName.ToLower() == pField.ToLower());
			if (_Data != null)
			{
				if (_Data.Value != null) return WebUtility.HtmlDecode(_Data.Value);
				return null;
			}
			else return pDefault;
		}

		public static PropertyDescriptorCollection GetProperties<T>()
		{
			return TypeDescriptor.GetProperties(typeof(T));
		}

		public static DataTable GetEmptyDataTable<T>(PropertyDescriptorCollection properties)
		{
			DataTable _Table = new DataTable();

			foreach (PropertyDescriptor _Property in properties)
			{
				// Nullable<T> properties become columns of T because DataColumn rejects Nullable
				// types; ToDataRow stores their nulls as DBNull.
				_Table.Columns.Add(_Property.Name, Nullable.GetUnderlyingType(_Property.PropertyType) ?? _Property.PropertyType);
			}

			return _Table;
		}

		public static DataTable GetEmptyDataTable<T>()
		{
			return GetEmptyDataTable<T>(GetProperties<T>());
		}

		public static DataRow ToDataRow<T>(this T item, DataTable table, PropertyDescriptorCollection properties)
		{
			// NewRow only creates a row with this table's schema; the caller still has to add it
			// to Rows.
			DataRow _Row = table.NewRow();

			foreach (PropertyDescriptor _Property in properties)
			{
				_Row[_Property.Name] = _Property.GetValue(item) ?? DBNull.Value;
			}

			return _Row;
		}

		public static DataTable ToDataTable<T>(this IList<T> data)
		{
			PropertyDescriptorCollection _Properties = GetProperties<T>();
			DataTable _Table = GetEmptyDataTable<T>(_Properties);

			foreach (T _Item in data)
			{
				_Table.Rows.Add(_Item.ToDataRow(_Table, _Properties));
			}

			return _Table;
		}
	}
}
