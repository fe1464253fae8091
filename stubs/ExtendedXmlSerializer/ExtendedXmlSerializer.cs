// Stand-in for the ExtendedXmlSerializer library (namespace ExtendedXmlSerialization), which no registry
// serves here. It is not that library: a small XML serializer with only the members the fuzzy regulator
// (029) calls, New(), Serialize(obj) and Deserialize<T>(xml). Each object becomes an element holding its
// public read/write properties as child elements and a list its items; where the value's type is not the
// declared one (an interface, a subclass) the element names it in "type". An object met a second time is
// written as a reference ("ref") to the "id" of its first element, so shared objects stay shared.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Xml.Linq;

namespace ExtendedXmlSerialization
{
	public class ExtendedXmlSerializer
	{
		public string Serialize(object obj)
		{
			var ids = new Dictionary<object, int>(new ReferenceComparer());
			return new XDocument(Write(obj.GetType().Name, obj, obj.GetType(), ids)).ToString();
		}

		public T Deserialize<T>(string xml)
		{
			return (T)Read(XDocument.Parse(xml).Root, typeof(T), new Dictionary<int, object>());
		}

		private static XElement Write(string name, object value, Type declared, Dictionary<object, int> ids)
		{
			var element = new XElement(name);
			if (value == null)
			{
				element.SetAttributeValue("nil", "true");
				return element;
			}
			Type type = value.GetType();
			if (type != declared)
				element.SetAttributeValue("type", type.FullName);
			if (IsSimple(type))
			{
				element.Value = value is IFormattable f ? f.ToString(value is double || value is float ? "R" : null, CultureInfo.InvariantCulture) : value.ToString();
				return element;
			}
			if (ids.TryGetValue(value, out int id))
			{
				element.SetAttributeValue("ref", id);
				return element;
			}
			ids[value] = ids.Count + 1;
			element.SetAttributeValue("id", ids[value]);
			if (value is IList list)
			{
				Type itemType = ItemType(type);
				foreach (object item in list)
					element.Add(Write(item == null ? "Item" : item.GetType().Name, item, itemType, ids));
			}
			else
			{
				foreach (PropertyInfo property in Properties(type))
					element.Add(Write(property.Name, property.GetValue(value, null), property.PropertyType, ids));
			}
			return element;
		}

		private static object Read(XElement element, Type declared, Dictionary<int, object> objects)
		{
			if ((string)element.Attribute("nil") == "true")
				return null;
			if (element.Attribute("ref") != null)
				return objects[(int)element.Attribute("ref")];
			Type type = element.Attribute("type") == null ? declared : FindType((string)element.Attribute("type"), declared);
			if (IsSimple(type))
			{
				if (type.IsEnum)
					return Enum.Parse(type, element.Value);
				if (type == typeof(DateTime))
					return DateTime.Parse(element.Value, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
				return Convert.ChangeType(element.Value, type, CultureInfo.InvariantCulture);
			}
			object value = Activator.CreateInstance(type, true);
			if (element.Attribute("id") != null)
				objects[(int)element.Attribute("id")] = value;
			if (value is IList list)
			{
				Type itemType = ItemType(type);
				foreach (XElement child in element.Elements())
					list.Add(Read(child, itemType, objects));
			}
			else
			{
				List<PropertyInfo> properties = Properties(type);
				foreach (XElement child in element.Elements())
				{
					PropertyInfo property = properties.FirstOrDefault(p => p.Name == child.Name.LocalName);
					if (property != null)
						property.SetValue(value, Read(child, property.PropertyType, objects), null);
				}
			}
			return value;
		}

		/// <summary>Public instance properties with a public getter and setter, the most derived of each name.</summary>
		private static List<PropertyInfo> Properties(Type type)
		{
			return type.GetProperties(BindingFlags.Public | BindingFlags.Instance)
				.Where(p => p.CanRead && p.CanWrite && p.GetSetMethod() != null && p.GetIndexParameters().Length == 0)
				.GroupBy(p => p.Name).Select(g => g.First()).ToList();
		}

		private static bool IsSimple(Type type)
		{
			return type.IsPrimitive || type.IsEnum || type == typeof(string) || type == typeof(decimal) || type == typeof(DateTime);
		}

		private static Type ItemType(Type listType)
		{
			return listType.IsGenericType ? listType.GetGenericArguments()[0] : typeof(object);
		}

		private static Type FindType(string name, Type declared)
		{
			Type type = declared.Assembly.GetType(name) ?? Type.GetType(name)
				?? AppDomain.CurrentDomain.GetAssemblies().Select(a => a.GetType(name)).FirstOrDefault(t => t != null);
			if (type == null)
				throw new InvalidOperationException("Der Typ '" + name + "' wurde nicht gefunden.");
			return type;
		}

		private sealed class ReferenceComparer : IEqualityComparer<object>
		{
			public new bool Equals(object x, object y) => ReferenceEquals(x, y);
			public int GetHashCode(object obj) => RuntimeHelpers.GetHashCode(obj);
		}
	}
}
