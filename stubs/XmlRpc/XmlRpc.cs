// Stand-in for CookComputing.XmlRpc (XML-RPC.NET), written for this project.
// XmlRpcProxyGen.Create emits a class that derives from XmlRpcClientProtocol and implements the
// given interface; each call is posted to Url as an XML-RPC methodCall and the methodResponse is
// parsed into the method's return type, a fault is thrown as XmlRpcFaultException.
using System;
using System.Collections;
using System.ComponentModel;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Reflection;
using System.Reflection.Emit;
using System.Text;
using System.Xml;
using System.Xml.Linq;

namespace CookComputing.XmlRpc
{
    public class XmlRpcStruct : Hashtable { }

    [AttributeUsage(AttributeTargets.Method)]
    public class XmlRpcMethodAttribute : Attribute
    {
        public XmlRpcMethodAttribute(string method) { Method = method; }
        public string Method { get; }
    }

    /// <summary>
    /// This derives straight from Exception here, whereas in XML-RPC.NET it derives from
    /// XmlRpcException, so a catch for that type does not see this fault.
    /// </summary>
    public class XmlRpcFaultException : Exception
    {
        public XmlRpcFaultException(int faultCode, string faultString) : base(faultString)
        {
            FaultCode = faultCode;
            FaultString = faultString;
        }
        public int FaultCode { get; }
        public string FaultString { get; }
    }

    public class XmlRpcClientProtocol : Component
    {
        public string Url { get; set; }

        /// <summary>
        /// This is protected here, where XML-RPC.NET offers Invoke as a public method.
        /// </summary>
        protected object Invoke(MethodInfo method, object[] args)
        {
            var attr = (XmlRpcMethodAttribute)Attribute.GetCustomAttribute(method, typeof(XmlRpcMethodAttribute));
            var call = new XElement("methodCall", new XElement("methodName", attr?.Method ?? method.Name),
                new XElement("params", args.Select(a => new XElement("param", ToValue(a)))));
            var body = Encoding.UTF8.GetBytes(new XDeclaration("1.0", "utf-8", null) + call.ToString(SaveOptions.DisableFormatting));
            var request = (HttpWebRequest)WebRequest.Create(Url);
            request.Method = "POST";
            request.ContentType = "text/xml";
            request.ContentLength = body.Length;
            using (var s = request.GetRequestStream()) s.Write(body, 0, body.Length);
            XDocument doc;
            using (var response = request.GetResponse())
            using (var s = response.GetResponseStream())
                doc = XDocument.Load(s);
            var fault = doc.Root.Element("fault");
            if (fault != null)
            {
                var f = (IDictionary)FromValue(fault.Element("value"));
                throw new XmlRpcFaultException(Convert.ToInt32(f["faultCode"]), Convert.ToString(f["faultString"]));
            }
            var value = doc.Root.Element("params")?.Element("param")?.Element("value");
            if (method.ReturnType == typeof(void) || value == null) return null;
            return ToType(FromValue(value), method.ReturnType);
        }

        private static XElement ToValue(object v)
        {
            object content;
            switch (v)
            {
                // A null argument goes out as an empty string here, whereas XML-RPC.NET refuses a
                // null parameter with an exception.
                case null: content = new XElement("string"); break;
                case string s: content = new XElement("string", s); break;
                case bool b: content = new XElement("boolean", b ? "1" : "0"); break;
                case int _: case short _: case byte _: content = new XElement("i4", v); break;
                case double _: case float _: case decimal _:
                    content = new XElement("double", Convert.ToDouble(v).ToString("R", CultureInfo.InvariantCulture)); break;
                case DateTime d: content = new XElement("dateTime.iso8601", d.ToString("yyyyMMdd'T'HH':'mm':'ss")); break;
                case byte[] bytes: content = new XElement("base64", Convert.ToBase64String(bytes)); break;
                case IDictionary map:
                    content = new XElement("struct", map.Keys.Cast<object>().Select(k =>
                        new XElement("member", new XElement("name", k), ToValue(map[k])))); break;
                case IEnumerable list:
                    content = new XElement("array", new XElement("data", list.Cast<object>().Select(ToValue))); break;
                // Any other type, such as long, is sent as its invariant-culture string here,
                // whereas XML-RPC.NET rejects it as an unsupported type.
                default: content = new XElement("string", Convert.ToString(v, CultureInfo.InvariantCulture)); break;
            }
            return new XElement("value", content);
        }

        private static object FromValue(XElement value)
        {
            var e = value.Elements().FirstOrDefault();
            if (e == null) return value.Value;
            switch (e.Name.LocalName)
            {
                case "i4": case "int": return int.Parse(e.Value.Trim(), CultureInfo.InvariantCulture);
                case "boolean": return e.Value.Trim() == "1";
                case "double": return double.Parse(e.Value.Trim(), CultureInfo.InvariantCulture);
                case "dateTime.iso8601":
                    return DateTime.ParseExact(e.Value.Trim(), new[] { "yyyyMMdd'T'HH':'mm':'ss", "yyyy-MM-dd'T'HH':'mm':'ss" }, CultureInfo.InvariantCulture, DateTimeStyles.None);
                case "base64": return Convert.FromBase64String(e.Value.Trim());
                case "struct":
                    var map = new XmlRpcStruct();
                    foreach (var m in e.Elements("member")) map[m.Element("name").Value] = FromValue(m.Element("value"));
                    return map;
                case "array": return e.Element("data").Elements("value").Select(FromValue).ToArray();
                default: return e.Value;
            }
        }

        private static object ToType(object v, Type type)
        {
            if (v == null || type.IsInstanceOfType(v)) return v;
            if (type.IsArray && v is object[] items)
            {
                var array = Array.CreateInstance(type.GetElementType(), items.Length);
                for (int i = 0; i < items.Length; i++) array.SetValue(ToType(items[i], type.GetElementType()), i);
                return array;
            }
            // A result of another type is converted with Convert.ChangeType here, so a returned
            // string "5" becomes the int 5 for a method returning int, whereas XML-RPC.NET reports
            // a type mismatch.
            return Convert.ChangeType(v, type, CultureInfo.InvariantCulture);
        }
    }

    public static class XmlRpcProxyGen
    {
        private static readonly ModuleBuilder Module = AppDomain.CurrentDomain
            .DefineDynamicAssembly(new AssemblyName("XmlRpcProxies"), AssemblyBuilderAccess.Run)
            .DefineDynamicModule("XmlRpcProxies");
        private static readonly Hashtable Types = new Hashtable();

        public static object Create(Type itf)
        {
            lock (Types)
            {
                var type = (Type)Types[itf];
                if (type == null) Types[itf] = type = Build(itf);
                return Activator.CreateInstance(type);
            }
        }

        private static Type Build(Type itf)
        {
            var tb = Module.DefineType("XmlRpcProxy_" + itf.FullName, TypeAttributes.Public | TypeAttributes.Sealed, typeof(XmlRpcClientProtocol), new[] { itf });
            tb.DefineDefaultConstructor(MethodAttributes.Public);
            var invoke = typeof(XmlRpcClientProtocol).GetMethod("Invoke", BindingFlags.Instance | BindingFlags.NonPublic);
            var fromHandle = typeof(MethodBase).GetMethod("GetMethodFromHandle", new[] { typeof(RuntimeMethodHandle), typeof(RuntimeTypeHandle) });
            foreach (var mi in itf.GetMethods())
            {
                var ps = mi.GetParameters();
                var mb = tb.DefineMethod(mi.Name, MethodAttributes.Public | MethodAttributes.Virtual | MethodAttributes.Final | MethodAttributes.HideBySig | MethodAttributes.NewSlot,
                    mi.ReturnType, ps.Select(p => p.ParameterType).ToArray());
                var il = mb.GetILGenerator();
                il.Emit(OpCodes.Ldarg_0);
                il.Emit(OpCodes.Ldtoken, mi);
                il.Emit(OpCodes.Ldtoken, itf);
                il.Emit(OpCodes.Call, fromHandle);
                il.Emit(OpCodes.Castclass, typeof(MethodInfo));
                il.Emit(OpCodes.Ldc_I4, ps.Length);
                il.Emit(OpCodes.Newarr, typeof(object));
                for (int i = 0; i < ps.Length; i++)
                {
                    il.Emit(OpCodes.Dup);
                    il.Emit(OpCodes.Ldc_I4, i);
                    il.Emit(OpCodes.Ldarg, i + 1);
                    if (ps[i].ParameterType.IsValueType) il.Emit(OpCodes.Box, ps[i].ParameterType);
                    il.Emit(OpCodes.Stelem_Ref);
                }
                il.Emit(OpCodes.Call, invoke);
                if (mi.ReturnType == typeof(void)) il.Emit(OpCodes.Pop);
                else if (mi.ReturnType.IsValueType) il.Emit(OpCodes.Unbox_Any, mi.ReturnType);
                else il.Emit(OpCodes.Castclass, mi.ReturnType);
                il.Emit(OpCodes.Ret);
                tb.DefineMethodOverride(mb, mi);
            }
            return tb.CreateType();
        }
    }
}
