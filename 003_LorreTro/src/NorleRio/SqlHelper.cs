// PLACEHOLDER (skeleton)
using System;
namespace NorleRio
{
    public class SqlHelper
    {
        public void Add(string name, string value) { }
        public void Add(string name, string value, bool quote) { }
        public void Add(string name, string value, bool quote, bool trim) { }
        public void Add(string name, int value) { }
        public void Add(string name, bool value) { }
        public void Add(string name, DateTime value) { }
        public void Clear() { }
        public string BuildInsert(string prefix) { throw new NotImplementedException(); }
        public string BuildUpdate(string prefix, string where) { throw new NotImplementedException(); }
    }
}
