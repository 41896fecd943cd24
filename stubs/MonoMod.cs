// Stand-in for MonoMod's IL hooks (MonoMod.RuntimeDetour.ILHook, MonoMod.Cil.ILCursor): the method's
// IL is read with Mono.Cecil, the manipulator edits it, and the edit is applied to the running
// method by a Lib.Harmony transpiler. Instructions the manipulator keeps are handed back as Harmony
// read them; added ones are translated from their Cecil form. On netstandard2.1 (what the mod
// builds against) an ILHook cannot be applied.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Mono.Cecil;
using Mono.Cecil.Cil;

namespace MonoMod.Cil
{
    public enum MoveType { Before, AfterLabel, After }
    public sealed class ILLabel { internal Instruction Target; }
    public sealed class ILContext
    {
        public delegate void Manipulator(ILContext il);
        public MethodDefinition Method { get; }
        public Mono.Collections.Generic.Collection<Instruction> Instrs => Method.Body.Instructions;
        internal readonly Dictionary<Instruction, object> Added = new Dictionary<Instruction, object>();
        internal readonly List<ILLabel> Labels = new List<ILLabel>();
        public ILContext(MethodDefinition method) { Method = method; }
    }
    public sealed class ILCursor
    {
        readonly ILContext context; int index;
        readonly List<ILLabel> pending = new List<ILLabel>();
        public ILCursor(ILContext context) { this.context = context; }
        public int Index => index;
        public Instruction Next => index < context.Instrs.Count ? context.Instrs[index] : null;
        public bool TryGotoNext(MoveType moveType, params Func<Instruction, bool>[] predicates)
        {
            var list = context.Instrs;
            // After a match the cursor stands past it; before one it stands on it, so the next search starts one on.
            for (int i = moveType == MoveType.After || index == 0 ? index : index + 1; i + predicates.Length <= list.Count; i++)
                if (predicates.Select((p, k) => p(list[i + k])).All(x => x))
                {
                    index = moveType == MoveType.After ? i + predicates.Length : i;
                    return true;
                }
            return false;
        }
        public ILLabel DefineLabel() { var label = new ILLabel(); context.Labels.Add(label); return label; }
        // Marks the instruction at the cursor, or the one emitted there next.
        public void MarkLabel(ILLabel label) { label.Target = Next; pending.Add(label); }
        ILCursor Insert(Instruction instruction, object reflected)
        {
            context.Instrs.Insert(index, instruction); context.Added[instruction] = reflected;
            foreach (var label in pending) label.Target = instruction;
            pending.Clear(); index++;
            return this;
        }
        public ILCursor Emit(OpCode opcode) => Insert(Instruction.Create(opcode), null);
        public ILCursor Emit(OpCode opcode, FieldInfo field) => Insert(Instruction.Create(opcode, context.Method.Module.ImportReference(field)), field);
        public ILCursor Emit(OpCode opcode, MethodInfo method) => Insert(Instruction.Create(opcode, context.Method.Module.ImportReference(method)), method);
        public ILCursor Emit(OpCode opcode, ILLabel label) => Insert(Instruction.Create(opcode, Instruction.Create(OpCodes.Nop)), label);
        public ILCursor Emit(OpCode opcode, int value) => Insert(Instruction.Create(opcode, value), value);
        // Calls the delegate with what the stack holds: a static method is called directly.
        public ILCursor EmitDelegate<T>(T callback) where T : Delegate
        {
            if (callback.Target != null || !callback.Method.IsStatic) throw new NotSupportedException("The IL hook stand-in calls static methods only");
            return Emit(OpCodes.Call, callback.Method);
        }
    }
}

namespace MonoMod.RuntimeDetour
{
    using MonoMod.Cil;
    public sealed class ILHook : IDisposable
    {
        readonly MethodBase method;
        readonly ILContext context;
#if NET
        static readonly Dictionary<MethodBase, ILHook> active = new Dictionary<MethodBase, ILHook>();
        readonly HarmonyLib.Harmony harmony = new HarmonyLib.Harmony("stubs.monomod.ilhook." + Guid.NewGuid());
#endif
        public ILHook(MethodBase method, ILContext.Manipulator manipulator)
        {
            this.method = method;
            var module = ModuleDefinition.ReadModule(method.Module.Assembly.Location);
            context = new ILContext((MethodDefinition)module.LookupToken(method.MetadataToken));
            var original = context.Instrs.ToList();
            manipulator(context);
            originals = original;
#if NET
            active[method] = this;
            harmony.Patch(method, transpiler: new HarmonyLib.HarmonyMethod(typeof(ILHook).GetMethod(nameof(Transpile), BindingFlags.Static | BindingFlags.NonPublic)));
#else
            throw new PlatformNotSupportedException("ILHook needs the runtime's build of the stand-ins");
#endif
        }
        readonly List<Instruction> originals;
#if NET
        static readonly Dictionary<short, System.Reflection.Emit.OpCode> opcodes = typeof(System.Reflection.Emit.OpCodes).GetFields(BindingFlags.Public | BindingFlags.Static)
            .Select(f => (System.Reflection.Emit.OpCode)f.GetValue(null)).ToDictionary(o => o.Value);
        static IEnumerable<HarmonyLib.CodeInstruction> Transpile(IEnumerable<HarmonyLib.CodeInstruction> instructions, System.Reflection.Emit.ILGenerator generator, MethodBase original)
        {
            var hook = active[original]; var read = instructions.ToList();
            if (read.Count != hook.originals.Count) throw new InvalidOperationException("IL hook: the method's IL did not read as Cecil read it");
            var kept = hook.originals.Select((i, n) => (i, n)).ToDictionary(p => p.i, p => read[p.n]);
            var labels = hook.context.Labels.ToDictionary(l => l, l => generator.DefineLabel());
            foreach (var instruction in hook.context.Instrs)
            {
                var code = kept.TryGetValue(instruction, out var same) ? same : new HarmonyLib.CodeInstruction(opcodes[instruction.OpCode.Value],
                    hook.context.Added[instruction] is ILLabel target ? labels[target] : hook.context.Added[instruction]);
                foreach (var label in hook.context.Labels.Where(l => l.Target == instruction)) code.labels.Add(labels[label]);
                yield return code;
            }
        }
#endif
        public void Dispose()
        {
#if NET
            harmony.UnpatchAll(harmony.Id); active.Remove(method);
#endif
        }
    }
}
