using System;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Reflection;
using Xunit;

namespace Palladium.Tests.Repository
{
    [Collection("SqlServer")]
    public class ZzScan
    {
        readonly SqlServerFixture _server;
        public ZzScan(SqlServerFixture server) { _server = server; RepositoryDatabase.Open(server); }

        static object Arg(Type t)
        {
            if (t == typeof(string)) return "X";
            if (t == typeof(DateTime)) return new DateTime(2026, 1, 1);
            if (t.IsValueType) return Activator.CreateInstance(t);
            if (t.IsArray) return Array.CreateInstance(t.GetElementType(), 0);
            if (t.IsGenericType && t.GetGenericArguments().Length == 1 && !t.IsInterface)
                try { return Activator.CreateInstance(t); } catch { return null; }
            if (t.IsGenericType && t.IsInterface) return Array.CreateInstance(t.GetGenericArguments()[0], 0);
            try { return Activator.CreateInstance(t); } catch { return null; }
        }

        [Fact]
        public void Scan()
        {
            var asm = typeof(Palladium.BusinessService.ServiceBase).Assembly;
            using (var w = new StreamWriter("/tmp/bs/scan/out.txt"))
            foreach (var type in asm.GetTypes().Where(t => t.IsClass && !t.IsAbstract && typeof(Palladium.BusinessService.ServiceBase).IsAssignableFrom(t)))
            {
                object svc;
                try { svc = Activator.CreateInstance(type); } catch { w.WriteLine("NOCTOR " + type.Name); continue; }
                foreach (var m in type.GetMethods(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly))
                {
                    if (m.IsSpecialName) continue;
                    if (m.Name.StartsWith("Delete") || m.Name.StartsWith("Kill") || m.Name.StartsWith("SetDB") || m.Name.StartsWith("Change") || m.Name.Contains("Clear")) continue;
                    try
                    {
                        var r = m.Invoke(svc, m.GetParameters().Select(p => Arg(p.ParameterType)).ToArray());
                        if (r is System.Collections.IEnumerable e && !(r is string)) foreach (var _ in e) { }
                        w.WriteLine("OK " + type.Name + "." + m.Name);
                    }
                    catch (TargetInvocationException ex)
                    {
                        var inner = ex.InnerException;
                        w.WriteLine("ERR " + type.Name + "." + m.Name + ": " + inner.GetType().Name + ": " + inner.Message.Split('\n')[0]);
                    }
                    catch (Exception ex) { w.WriteLine("ERR2 " + type.Name + "." + m.Name + ": " + ex.Message.Split('\n')[0]); }
                }
            }
        }
    }
}
