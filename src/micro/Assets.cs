/*
 * Decodes PNG images embedded in the assembly into point-filtered, clamped textures and caches
 * each by name on its first Get, so repeated draws reuse it. A missing resource or undecodable
 * data throws and caches nothing.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Reflection;
using UnityEngine;
namespace Micro{internal static class DiskArt{static readonly Dictionary<string,Texture2D>textures=new();internal static Texture2D Get(string name){if(textures.TryGetValue(name,out var t))return t;using var s=Assembly.GetExecutingAssembly().GetManifestResourceStream("Micro.DiskArt."+name+".png")??throw new FileNotFoundException("Missing disk artwork: "+name);using var m=new MemoryStream();s.CopyTo(m);t=new Texture2D(2,2,TextureFormat.RGBA32,false){filterMode=FilterMode.Point,wrapMode=TextureWrapMode.Clamp};if(!t.LoadImage(m.ToArray(),true))throw new InvalidDataException("Invalid disk artwork: "+name);textures.Add(name,t);return t;}
/// <summary>
/// Dispose destroys every cached texture and empties the cache, so a later Get reloads from the
/// resource.
/// </summary>
internal static void Draw(Rect rect,string name)=>GUI.DrawTexture(rect,Get(name));internal static void Dispose(){foreach(var texture in textures.Values)UnityEngine.Object.Destroy(texture);textures.Clear();}}}
