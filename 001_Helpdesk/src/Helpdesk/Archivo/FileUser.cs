/*
 * Saves one Usuario as JSON text to a fixed file in the local application data folder, reads it
 * back, and can empty that file; each save overwrites the whole file, so only the latest user is
 * kept.
 */
using System;
using System.IO;
using HelpDesk.Clases;
using Newtonsoft.Json;

namespace HelpDesk.Archivo
{
    internal class FileUser
    {
        private string FileName;

        public FileUser()
        {
            FileName = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "datosusr.txt");
        }

        public void GuardarDatos(Usuario usuario)
        {
            string serializedItem = JsonConvert.SerializeObject(usuario);
            File.WriteAllText(FileName, serializedItem);
        }

        public Usuario LeerDatos()
        {
            Usuario item;

            // A missing file, or content that fails to parse as JSON, yields null.
            if (File.Exists(FileName))
            {
                try
                {
                    item = JsonConvert.DeserializeObject<Usuario>(File.ReadAllText(FileName));
                }
                catch (JsonException)
                {
                    item = null;
                }
            }
            else
                return null;
            return item;
        }

        public void limpiarDatos()
        {
            File.WriteAllText(FileName, "");
        }

    }

}
