// Stand-in for DevExpress.XtraScheduler (DevExpress is not served): only what SOLMELIN's
// User.AddResource calls, a collection of resource ids and its XML form as kept in a
// scheduler appointment's resource field. Own code, written from the callers.
using System;
using System.Collections.Generic;
using System.Security;
using System.Text;

namespace DevExpress.XtraScheduler
{
    /// <summary>
    /// The ids of the resources (people, rooms) an appointment belongs to.
    /// </summary>
    public class ResourceIdCollection : List<object>
    {
    }
}

namespace DevExpress.XtraScheduler.Xml
{
    /// <summary>
    /// Writes a ResourceIdCollection as XML: a ResourceIds element holding one ResourceId element
    /// per id, with the id's .NET type name and its value; one element per line.
    /// </summary>
    public class AppointmentResourceIdCollectionXmlPersistenceHelper
    {
        private readonly ResourceIdCollection resourceIds;

        public AppointmentResourceIdCollectionXmlPersistenceHelper(ResourceIdCollection resourceIds)
        {
            this.resourceIds = resourceIds;
        }

        public string ToXml()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("<ResourceIds>").Append(Environment.NewLine);
            foreach (object id in resourceIds)
            {
                sb.Append("<ResourceId Type=\"").Append(SecurityElement.Escape(id.GetType().FullName))
                  .Append("\" Value=\"").Append(SecurityElement.Escape(Convert.ToString(id, System.Globalization.CultureInfo.InvariantCulture)))
                  .Append("\" />").Append(Environment.NewLine);
            }
            sb.Append("</ResourceIds>");
            return sb.ToString();
        }
    }
}
