using System;
using System.IO;

namespace starter
{
    /// <summary>
    /// Der benannte Mutex, den Program hält. Unter Mono gilt ein benannter System.Threading.Mutex nur im
    /// eigenen Prozess; dort sperrt stattdessen eine Sperrdatei im Temp-Ordner, die über Prozesse hinweg gilt.
    /// </summary>
    sealed class Mutex : IDisposable
    {
        private readonly System.Threading.Mutex mutex;
        private readonly FileStream lockFile;

        public Mutex(bool initiallyOwned, string name, out bool createdNew)
        {
            if (Type.GetType("Mono.Runtime") == null)
            {
                mutex = new System.Threading.Mutex(initiallyOwned, name, out createdNew);
                return;
            }
            string path = Path.Combine(Path.GetTempPath(), name.Replace('\\', '_') + ".lock");
            lockFile = new FileStream(path, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite);
            try
            {
                // Die Sperre hält, bis der Prozess sie freigibt oder endet
                lockFile.Lock(0, 1);
                createdNew = true;
            }
            catch (IOException)
            {
                createdNew = false;
            }
        }

        public void Dispose()
        {
            mutex?.Dispose();
            lockFile?.Dispose();
        }
    }
}
