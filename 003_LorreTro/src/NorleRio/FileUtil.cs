using System;
using System.IO;
using System.Reflection;

namespace NorleRio
{
    /// <summary>
    /// File helpers.
    /// </summary>
    public class FileUtil
    {
        /// <summary>
        /// Folder of the running program, without a trailing separator.
        /// </summary>
        public static string ApplicationPath()
        {
            return Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
        }
    }
}
