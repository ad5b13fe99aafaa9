using System;
using System.Linq;
using System.Reflection;

namespace NorteVo
{
    public static class PropertyHandler
    {
        /// <summary>
        /// Copies the value of each source property to the target property of the same name, where
        /// the target can take it. Enum values pass by name between two enum types.
        /// </summary>
        public static void SetProperties(PropertyInfo[] pFromProperties, PropertyInfo[] pToProperties, object pFrom, object pTo)
        {
            if (pFromProperties == null || pToProperties == null || pFrom == null || pTo == null) return;
            foreach (PropertyInfo from in pFromProperties)
            {
                if (!from.CanRead || from.GetIndexParameters().Length > 0) continue;
                PropertyInfo to = pToProperties.FirstOrDefault(p => p.Name == from.Name && p.CanWrite && p.GetIndexParameters().Length == 0);
                if (to == null) continue;
                object value = from.GetValue(pFrom, null);
                if (value == null || to.PropertyType.IsAssignableFrom(from.PropertyType))
                    to.SetValue(pTo, value, null);
                else if (to.PropertyType.IsEnum && from.PropertyType.IsEnum && Enum.IsDefined(to.PropertyType, value.ToString()))
                    to.SetValue(pTo, Enum.Parse(to.PropertyType, value.ToString()), null);
            }
        }
    }
}
