// Stand-in (stubs/SharePoint) for the members of the Business Data Catalog (the Application
// Registry of Microsoft.SharePoint.Portal.dll) that part 008 calls: the LOB system instances with
// their entities, finder filters, identifiers, specific-finder view and records, and the
// encoding of entity instance ids. The instances and records come from StandInStore.cs.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;
using Microsoft.Office.Server.ApplicationRegistry.MetadataModel;
using Microsoft.Office.Server.ApplicationRegistry.Runtime;
using Microsoft.SharePoint;

namespace Microsoft.Office.Server.ApplicationRegistry.Infrastructure
{
    /// <summary>
    /// An id travels as one string: the text of each identifier value in UTF-8, written as
    /// hexadecimal digits, the values joined by '.'.
    /// </summary>
    public static class EntityInstanceIdEncoder
    {
        public static string EncodeEntityInstanceId(object[] identifierValues)
        {
            List<string> parts = new List<string>();
            foreach (object value in identifierValues)
                parts.Add(BitConverter.ToString(Encoding.UTF8.GetBytes(Convert.ToString(value, CultureInfo.InvariantCulture))).Replace("-", ""));
            return string.Join(".", parts.ToArray());
        }

        /// <summary>
        /// Decoded values are always strings here, whatever type was encoded, whereas the Business
        /// Data Catalog's decoder gives back values of the identifiers' own types.
        /// </summary>
        public static object[] DecodeEntityInstanceId(string encodedId)
        {
            string[] parts = encodedId.Split('.');
            object[] values = new object[parts.Length];
            for (int i = 0; i < parts.Length; i++)
            {
                byte[] bytes = new byte[parts[i].Length / 2];
                for (int j = 0; j < bytes.Length; j++)
                    bytes[j] = byte.Parse(parts[i].Substring(2 * j, 2), NumberStyles.HexNumber);
                values[i] = Encoding.UTF8.GetString(bytes);
            }
            return values;
        }
    }
}

namespace Microsoft.Office.Server.ApplicationRegistry.MetadataModel
{
    public static class ApplicationRegistry
    {
        public static NamedLobSystemInstanceDictionary GetLobSystemInstances()
        {
            // The instances are the fixed ones of StandInStore, not those registered with the
            // Shared Services Provider.
            return StandInStore.LobSystemInstances;
        }
    }

    public class NamedLobSystemInstanceDictionary : Dictionary<string, LobSystemInstance>
    {
    }

    public class NamedEntityDictionary : Dictionary<string, Entity>
    {
    }

    public class LobSystemInstance
    {
        private readonly NamedEntityDictionary entities;

        internal LobSystemInstance(NamedEntityDictionary entities)
        {
            this.entities = entities;
        }

        public NamedEntityDictionary GetEntities()
        {
            return entities;
        }
    }

    public class Entity
    {
        internal readonly List<Dictionary<string, string>> Records = new List<Dictionary<string, string>>();
        private readonly List<Identifier> identifiers;
        private readonly FilterCollection finderFilters;
        private readonly View specificFinderView;

        internal Entity(List<Identifier> identifiers, FilterCollection finderFilters, View specificFinderView)
        {
            this.identifiers = identifiers;
            this.finderFilters = finderFilters;
            this.specificFinderView = specificFinderView;
        }

        public FilterCollection GetFinderFilters()
        {
            return finderFilters;
        }

        /// <summary>The record whose identifier values equal the given ones.</summary>
        public IEntityInstance FindSpecific(object[] subIdentifierValues, LobSystemInstance lobSystemInstance)
        {
            // Records are searched in memory, comparing each value as invariant text, so 1 and "1"
            // find the same record; the real catalog calls the line-of-business system's specific
            // finder method instead.
            foreach (Dictionary<string, string> record in Records)
            {
                bool matches = subIdentifierValues.Length == identifiers.Count;
                for (int i = 0; matches && i < identifiers.Count; i++)
                    matches = record[identifiers[i].Name] == Convert.ToString(subIdentifierValues[i], CultureInfo.InvariantCulture);
                if (matches)
                    return new EntityInstance(this, record);
            }
            throw new ArgumentException("No instance of the entity has the id " + string.Join(", ", Array.ConvertAll(subIdentifierValues, Convert.ToString)));
        }

        public IList<Identifier> GetIdentifiers()
        {
            return identifiers;
        }

        public View GetSpecificFinderView()
        {
            return specificFinderView;
        }

        public int GetIdentifierCount()
        {
            return identifiers.Count;
        }
    }

    public class Identifier
    {
        private readonly string name;

        internal Identifier(string name)
        {
            this.name = name;
        }

        public string Name
        {
            get { return name; }
        }
    }

    public class Field
    {
        private readonly string name;

        internal Field(string name)
        {
            this.name = name;
        }

        public string Name
        {
            get { return name; }
        }
    }

    public class View
    {
        private readonly List<Field> fields;

        internal View(List<Field> fields)
        {
            this.fields = fields;
        }

        public List<Field> Fields
        {
            get { return fields; }
        }
    }
}

namespace Microsoft.Office.Server.ApplicationRegistry.Runtime
{
    public class FilterCollection : List<FilterBase>
    {
    }

    public class FilterBase
    {
        private readonly string name;

        internal FilterBase(string name)
        {
            this.name = name;
        }

        public string Name
        {
            get { return name; }
        }
    }

    public interface IEntityInstance
    {
        object this[string fieldName] { get; }

        Entity Entity { get; }

        object GetFormatted(Field field);
    }

    internal class EntityInstance : IEntityInstance
    {
        private readonly Entity entity;
        private readonly Dictionary<string, string> record;

        internal EntityInstance(Entity entity, Dictionary<string, string> record)
        {
            this.entity = entity;
            this.record = record;
        }

        public object this[string fieldName]
        {
            get { return record[fieldName]; }
        }

        public Entity Entity
        {
            get { return entity; }
        }

        /// <summary>The field's value as text (the stand-in's records hold text only).</summary>
        public object GetFormatted(Field field)
        {
            return record[field.Name];
        }
    }
}
