// Part of the stand-in for COM activation: the managed half of ole32.dll's CoCreateInstance
// (stubs/ComActivation/ole32.c calls CreateInstance through Mono's embedding API).
using System;
using System.Runtime.InteropServices;

namespace ActiveXStandIn
{
    public static class ComFactory
    {
        /// <summary>Creates the stand-in registered under <paramref name="clsid"/> (see Factory), writes
        /// its COM interface <paramref name="iid"/> to *ppv and returns the HRESULT.</summary>
        public static int CreateInstance(string clsid, string iid, IntPtr ppv)
        {
            try
            {
                IntPtr unknown = Marshal.GetIUnknownForObject(Factory.Create(clsid));
                try
                {
                    Guid id = new Guid(iid);
                    int hr = Marshal.QueryInterface(unknown, ref id, out IntPtr result);
                    Marshal.WriteIntPtr(ppv, result);
                    return hr;
                }
                finally
                {
                    Marshal.Release(unknown);
                }
            }
            catch (Exception e)
            {
                return Marshal.GetHRForException(e);
            }
        }
    }
}
