/*
 * Plain data holders: a ServiceError pairs a service name with a list of details, and each detail
 * stores an exception's class, message, source and stack trace as strings plus a category.
 */
using System.Collections.Generic;

namespace Pridatra.ServiceInterface
{
    public class ServiceError
    {
        public List<ServiceErrorDetail> ErrorDetails { get; set; }
        public string ServiceName { get; set; }
    }

    public class ServiceErrorDetail
    {
        public string ExClass { get; set; }
        public string ExMessage { get; set; }
        public string ExSource { get; set; }
        public string ExStacktrace { get; set; }
        public ExceptionTyp Typ { get; set; }

        public enum ExceptionTyp
        {
            ET_User,
            ET_Tech,
            ET_Software,
        }
    }
}
