// Stand-in for the game engine's JsonUtility: reads plain JSON into a class's public (and
// [SerializeField]) fields of number, string, bool, class and array types, as the engine does;
// unknown names are skipped and missing ones keep their defaults. Bad JSON throws ArgumentException.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using System.Text;

namespace UnityEngine
{
    public static class JsonUtility
    {
        public static T FromJson<T>(string json)
        {
            int at = 0; var value = Parse(json ?? "", ref at); Skip(json, ref at);
            if (at != json.Length || !(value is Dictionary<string, object>)) throw new ArgumentException("JSON parse error at " + at);
            return (T)Convert(value, typeof(T));
        }
        static object Convert(object value, Type type)
        {
            if (value == null) return type.IsValueType ? Activator.CreateInstance(type) : null;
            if (type == typeof(string)) return value as string ?? throw new ArgumentException("JSON: expected a string");
            if (type == typeof(bool)) return value is bool b ? b : throw new ArgumentException("JSON: expected true or false");
            if (type.IsPrimitive) return value is double d ? System.Convert.ChangeType(d, type, CultureInfo.InvariantCulture) : throw new ArgumentException("JSON: expected a number");
            if (type.IsArray)
            {
                if (!(value is List<object> list)) throw new ArgumentException("JSON: expected an array");
                var array = Array.CreateInstance(type.GetElementType(), list.Count);
                for (int i = 0; i < list.Count; i++) array.SetValue(Convert(list[i], type.GetElementType()), i);
                return array;
            }
            // List<T> and enum fields reach this check and throw. The engine reads a JSON array
            // into a List<T> and a number into an enum.
            if (!(value is Dictionary<string, object> fields)) throw new ArgumentException("JSON: expected an object");
            var result = Activator.CreateInstance(type);
            // Every public or [SerializeField] field is filled, even when it is marked
            // [NonSerialized] or its class lacks [Serializable]. The engine skips [NonSerialized]
            // fields and nested classes without [Serializable].
            foreach (var f in type.GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic))
                if ((f.IsPublic || f.IsDefined(typeof(SerializeField))) && fields.TryGetValue(f.Name, out var v)) f.SetValue(result, Convert(v, f.FieldType));
            return result;
        }
        static void Skip(string s, ref int at) { while (at < s.Length && char.IsWhiteSpace(s[at])) at++; }
        static object Parse(string s, ref int at)
        {
            Skip(s, ref at);
            if (at >= s.Length) throw new ArgumentException("JSON: unexpected end");
            char c = s[at];
            if (c == '{')
            {
                var o = new Dictionary<string, object>(); at++; Skip(s, ref at);
                if (at < s.Length && s[at] == '}') { at++; return o; }
                while (true)
                {
                    Skip(s, ref at); if (at >= s.Length || s[at] != '"') throw new ArgumentException("JSON: expected a name at " + at);
                    var key = (string)Parse(s, ref at); Skip(s, ref at);
                    if (at >= s.Length || s[at++] != ':') throw new ArgumentException("JSON: expected ':' at " + at);
                    o[key] = Parse(s, ref at); Skip(s, ref at);
                    if (at < s.Length && s[at] == ',') { at++; continue; }
                    if (at < s.Length && s[at] == '}') { at++; return o; }
                    throw new ArgumentException("JSON: expected ',' or '}' at " + at);
                }
            }
            if (c == '[')
            {
                var l = new List<object>(); at++; Skip(s, ref at);
                if (at < s.Length && s[at] == ']') { at++; return l; }
                while (true)
                {
                    l.Add(Parse(s, ref at)); Skip(s, ref at);
                    if (at < s.Length && s[at] == ',') { at++; continue; }
                    if (at < s.Length && s[at] == ']') { at++; return l; }
                    throw new ArgumentException("JSON: expected ',' or ']' at " + at);
                }
            }
            if (c == '"')
            {
                var b = new StringBuilder(); at++;
                while (at < s.Length && s[at] != '"')
                {
                    if (s[at] == '\\' && at + 1 < s.Length)
                    {
                        char e = s[++at];
                        if (e == 'u' && at + 4 < s.Length) { b.Append((char)int.Parse(s.Substring(at + 1, 4), NumberStyles.HexNumber)); at += 4; }
                        else b.Append(e == 'n' ? '\n' : e == 't' ? '\t' : e == 'r' ? '\r' : e == 'b' ? '\b' : e == 'f' ? '\f' : e);
                    }
                    else b.Append(s[at]);
                    at++;
                }
                if (at >= s.Length) throw new ArgumentException("JSON: unterminated string");
                at++; return b.ToString();
            }
            foreach (var (word, value) in new (string, object)[] { ("true", true), ("false", false), ("null", null) })
                if (string.CompareOrdinal(s, at, word, 0, word.Length) == 0) { at += word.Length; return value; }
            int start = at;
            while (at < s.Length && "+-0123456789.eE".IndexOf(s[at]) >= 0) at++;
            if (start == at || !double.TryParse(s.Substring(start, at - start), NumberStyles.Float, CultureInfo.InvariantCulture, out var number)) throw new ArgumentException("JSON: unexpected character at " + start);
            return number;
        }
    }
}
