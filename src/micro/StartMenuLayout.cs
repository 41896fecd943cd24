/*
 * Holds small puzzle state machines, the difficulty arithmetic, and Risk of Rain 2 hooks that turn
 * nailgun and spear shots from bodies carrying a MicroController into cursor and toolbar shots.
 * Each board takes integer click codes and returns 0 when nothing was decided, 1 for success and
 * -1 for failure. DigitalWeapons.Build creates the sprites, effect templates and default profiles
 * that the hooks and trail methods use later. Install subscribes the hooks and Dispose removes the
 * same set. During a shot, Nail or Spear sets the thread-static firing tag around the original
 * call, and Fire and FireSelected read that tag further down the same call chain.
 */
using System;
using EthranetExplorer;
using UnityEngine;

namespace Micro {
    /// <summary>Maps the desktop's logical start menu into MICRO's framebuffer.</summary>
    public static class StartMenuLayout {
        /// <summary>
        /// Logical desktop size in pixels; the scale helpers divide a framebuffer size by these
        /// values.
        /// </summary>
        public const float DesktopWidth = 640f;
        public const float DesktopHeight = 480f;
        /// <summary>
        /// The menu's bottom edge rests on the taskbar line, and MenuHeight is measured in desktop
        /// units.
        /// </summary>
        public const float TaskbarY = 463f;
        public const float MenuWidth = 189f;
        public const float MenuHeight = 444f;
        /// <summary>
        /// The menu is drawn at two thirds of the plain desktop-to-framebuffer ratio.
        /// </summary>
        public const float MenuDensity = 2f / 3f;

        /// <summary>
        /// For a 960-wide framebuffer this gives 960 / 640 * 2/3 = 1.0.
        /// </summary>
        public static float ScaleX(float width) { return width / DesktopWidth * MenuDensity; }
        public static float ScaleY(float height) { return height / DesktopHeight * MenuDensity; }
        /// <summary>
        /// Maps the taskbar line into the framebuffer without density, then lifts by the
        /// density-scaled menu height. With top 0 and height 480: 463 - 444 * (2/3) = 463 - 296 =
        /// 167.
        /// </summary>
        public static float Top(float top, float height) { return top + height / DesktopHeight * TaskbarY - MenuHeight * ScaleY(height); }
        /// <summary>
        /// Slots are 35 apart, starting at 117, so slot 0 is at 117 and slot 5 is at 292.
        /// </summary>
        public static float SlotY(int slot) { return 117 + slot * 35; }
    }

    /// <summary>Start-menu puzzle: toggle the menu, then pick the one target slot.</summary>
    public sealed class StartMenuBoard {
        public const int Slots = 6;
        /// <summary>
        /// Fixed at construction from the seed, so equal seeds give equal targets; ranges 0 to
        /// Slots-1.
        /// </summary>
        public readonly int Target;
        public bool Open;
        /// <summary>
        /// Stays -1 until a slot is picked while the menu is open.
        /// </summary>
        public int Chosen = -1;
        public StartMenuBoard(int seed) { Target = new System.Random(seed).Next(Slots); }

        /// <summary>
        /// Code 0 toggles the menu. Codes 1..6 pick slots 0..5, but only while the menu is open.
        /// Picks are never locked, so a later click can still change the result. Example: with
        /// Target 3 and the menu open, code 4 sets Chosen to 3 and returns 1.
        /// </summary>
        public int Click(int code) {
            if (code == 0) { Open = !Open; return 0; }
            if (!Open || code < 1 || code > Slots) return 0;
            Chosen = code - 1;
            return Chosen == Target ? 1 : -1;
        }
    }

    /// <summary>Paint puzzle: take the bucket, choose a color, then fill; only the
    /// target color succeeds.</summary>
    public sealed class PaintBoard {
        public readonly int Target;
        public bool Bucket;
        public int Selected = -1;
        public int Fill = -1;
        /// <summary>
        /// Names and Colors are parallel arrays, so a color's index is its id in Selected, Fill and
        /// Target.
        /// </summary>
        public static readonly string[] Names = { "RED", "YELLOW", "LIME", "CYAN", "BLUE", "MAGENTA" };
        public static readonly int[] Colors = { 0xff0000, 0xffff00, 0x00ff00, 0x00ffff, 0x0000ff, 0xff00ff };

        public PaintBoard(int seed) { Target = new System.Random(seed).Next(Names.Length); }

        /// <summary>
        /// Code 0 takes the bucket, 1 drops it, and 10..15 select color index code-10 whether or
        /// not the bucket is held. Code 2 fills only with the bucket held and a color selected;
        /// anything else returns 0. Example: 0, then 12 (LIME, index 2), then 2 sets Fill to 2 and
        /// returns 1 only if Target is 2.
        /// </summary>
        public int Click(int code) {
            if (code == 0) { Bucket = true; return 0; }
            if (code == 1) { Bucket = false; return 0; }
            if (code >= 10 && code < 10 + Names.Length) { Selected = code - 10; return 0; }
            if (code != 2 || !Bucket || Selected < 0) return 0;
            Fill = Selected;
            return Fill == Target ? 1 : -1;
        }
    }

    /// <summary>One pinball launch. Only the flipper on the side the ball reaches,
    /// pressed within the contact window, scores.</summary>
    public sealed class PinballBoard {
        /// <summary>
        /// Launch lasts 1.2 s, travel 3.1 s at speed 1, and a press counts within 0.3 s either side
        /// of contact.
        /// </summary>
        public const float LaunchSeconds = 1.2f;
        public const float TravelSeconds = 3.1f;
        public const float HalfWindow = 0.3f;
        public const int RouteCount = 6;
        /// <summary>
        /// Route is 0..5. NeededMask is 1 (left flipper bit) for even routes and 2 (right) for odd
        /// routes.
        /// </summary>
        public readonly int Route;
        public readonly int NeededMask;
        /// <summary>
        /// Seconds each flipper stays raised for display; presses set them, and Step and
        /// AdvancePreview count them down to 0.
        /// </summary>
        public float Left;
        public float Right;
        /// <summary>
        /// 0 while in play, 1 after a hit and -1 after a miss; once nonzero, Step and Flippers stop
        /// changing the run.
        /// </summary>
        public int Outcome;
        private float age;
        private float speed = 1f;
        private float previewAge;
        private float finishX;
        private float finishY;
        private bool armed;
        /// <summary>
        /// pathX and pathY are the route polyline; lengths holds cumulative arc length with
        /// lengths[0] = 0, and length is the total.
        /// </summary>
        private readonly float[] pathX;
        private readonly float[] pathY;
        private readonly float[] lengths;
        private readonly float length;
        /// <summary>
        /// Ball position in normalized table space, starting at the plunger.
        /// </summary>
        public float X = 0.88f;
        public float Y = 0.90f;
        /// <summary>
        /// Speed shortens only the travel part: 1.2 + 3.1 = 4.3 s at speed 1, and 1.2 + 1.55 = 2.75
        /// s at speed 2.
        /// </summary>
        public float ContactAt => LaunchSeconds + TravelSeconds / speed;
        /// <summary>
        /// Three base routes of six points each, all starting at the launch end (0.82, 0.12) and
        /// ending at y 0.89 by the flippers.
        /// </summary>
        private static readonly float[][] RoutesX = {
            new[] { 0.82f, 0.70f, 0.38f, 0.17f, 0.22f, 0.36f },
            new[] { 0.82f, 0.61f, 0.49f, 0.29f, 0.30f, 0.36f },
            new[] { 0.82f, 0.40f, 0.20f, 0.73f, 0.72f, 0.36f },
        };
        private static readonly float[][] RoutesY = {
            new[] { 0.12f, 0.08f, 0.18f, 0.39f, 0.61f, 0.89f },
            new[] { 0.12f, 0.17f, 0.24f, 0.37f, 0.62f, 0.89f },
            new[] { 0.12f, 0.12f, 0.28f, 0.42f, 0.64f, 0.89f },
        };
        public PinballBoard(int seed) {
            Route = new System.Random(seed).Next(RouteCount);
            NeededMask = Route % 2 == 0 ? 1 : 2;
            // Sibling routes share one path; odd routes mirror it after the launch point.
            pathX = (float[])RoutesX[Route / 2].Clone();
            pathY = (float[])RoutesY[Route / 2].Clone();
            // Mirrors from index 1, so the start stays at the launch point. For example, route 1's
            // final x of 0.36 becomes 0.64, putting the ball on the right flipper's side.
            if (NeededMask == 2) for (int i = 1; i < pathX.Length; i++) pathX[i] = 1f - pathX[i];
            lengths = new float[pathX.Length];
            for (int i = 1; i < pathX.Length; i++) {
                float dx = pathX[i] - pathX[i - 1], dy = pathY[i] - pathY[i - 1];
                lengths[i] = lengths[i - 1] + (float)Math.Sqrt(dx * dx + dy * dy);
            }
            length = lengths[lengths.Length - 1];
        }
        /// <summary>
        /// Limits a value to the range 0..1.
        /// </summary>
        private static float Clamp(float value) { return Math.Max(0f, Math.Min(1f, value)); }
        private static float Lerp(float a, float b, float t) { return a + (b - a) * t; }
        private void Position() {
            // During launch the ball moves in a straight line from the plunger (0.88, 0.90) to the
            // route start (0.82, 0.12).
            if (age < LaunchSeconds) { float t = Clamp(age / LaunchSeconds); X = Lerp(0.88f, 0.82f, t); Y = Lerp(0.90f, 0.12f, t); return; }
            // Turns the elapsed travel fraction into a distance along the polyline. For example,
            // halfway through travel gives half of length.
            float travelled = Clamp((age - LaunchSeconds) * speed / TravelSeconds) * length;
            // Picks the first leg whose cumulative length reaches the distance; the final leg also
            // takes any remainder, so the ball never runs off the end.
            for (int i = 1; i < pathX.Length; i++) if (travelled <= lengths[i] || i == pathX.Length - 1) {
                float leg = lengths[i] - lengths[i - 1];
                float t = Clamp((travelled - lengths[i - 1]) / leg);
                X = Lerp(pathX[i - 1], pathX[i], t); Y = Lerp(pathY[i - 1], pathY[i], t);
                break;
            }
            // After contact the ball drops past the flipper.
            if (age > ContactAt) Y = Lerp(0.89f, 0.96f, Clamp((age - ContactAt) / HalfWindow));
        }
        /// <summary>
        /// Freezes the outcome and saves the finish position as the start of the preview animation.
        /// </summary>
        private int Finish(int result) { Outcome = result; finishX = X; finishY = Y; previewAge = 0f; return result; }
        /// <summary>
        /// Bit 1 of the mask is the left flipper, bit 2 the right, and 3 is both. Any valid press
        /// raises the pressed flippers for 0.18 s. It counts only if it includes the needed flipper
        /// and lands within 0.3 s of ContactAt. A wrong flipper or a mistimed press just returns 0;
        /// misses come only from Step's timeout.
        /// </summary>
        public int Flippers(int mask) {
            if (Outcome != 0 || mask < 1 || mask > 3) return 0;
            if ((mask & 1) != 0) Left = 0.18f;
            if ((mask & 2) != 0) Right = 0.18f;
            if ((mask & NeededMask) == 0 || Math.Abs(age - ContactAt) > HalfWindow) return 0;
            // A press inside the window arms the hit; it scores once contact is reached.
            armed = true;
            // Keeps the needed flipper up until 0.18 s past contact. For example, a press at 4.1 s
            // with contact at 4.3 s holds it for 0.38 s.
            if (NeededMask == 1) Left = Math.Max(Left, ContactAt - age + 0.18f);
            else Right = Math.Max(Right, ContactAt - age + 0.18f);
            // A press at or after contact scores at once; an earlier armed press is scored by Step
            // when age reaches ContactAt.
            return age >= ContactAt ? Finish(1) : 0;
        }
        /// <summary>
        /// Ignores calls after an outcome and any non-positive, NaN or infinite step. Speed is
        /// floored at 0.1 and replaced on every call, so changing it mid-run moves ContactAt. The
        /// armed check comes before the timeout check, so a hit that reaches contact wins.
        /// </summary>
        public int Step(float seconds, float movementSpeed = 1f) {
            if (Outcome != 0) return Outcome;
            if (seconds <= 0f || float.IsNaN(seconds) || float.IsInfinity(seconds)) return 0;
            speed = Math.Max(0.1f, movementSpeed);
            age += seconds;
            Left = Math.Max(0f, Left - seconds); Right = Math.Max(0f, Right - seconds);
            Position();
            if (armed && age >= ContactAt) return Finish(1);
            // At speed 1 the run is a miss once age passes 4.6 s.
            if (age > ContactAt + HalfWindow) return Finish(-1);
            return 0;
        }
        /// <summary>
        /// Runs only after an outcome and plays out over 0.45 s. A hit follows a quadratic Bezier
        /// from the finish point through control point (0.5, 0.48) to (0.45 or 0.56, 0.24). A miss
        /// falls straight to (0.5, 1.08), past the table's bottom edge.
        /// </summary>
        public void AdvancePreview(float seconds) {
            if (Outcome == 0) return;
            previewAge += Math.Max(0f, seconds);
            Left = Math.Max(0f, Left - seconds); Right = Math.Max(0f, Right - seconds);
            float t = Clamp(previewAge / 0.45f);
            if (Outcome > 0) {
                // A hit sends the ball back up the table along a curve.
                float targetX = NeededMask == 1 ? 0.45f : 0.56f;
                // At t = 0.5 this gives 0.25*finishX + 0.25 + 0.25*targetX.
                X = (1f - t) * (1f - t) * finishX + 2f * (1f - t) * t * 0.5f + t * t * targetX;
                Y = (1f - t) * (1f - t) * finishY + 2f * (1f - t) * t * 0.48f + t * t * 0.24f;
            } else { X = Lerp(finishX, 0.5f, t); Y = Lerp(finishY, 1.08f, t); }
        }
    }

    /// <summary>Pure tuning arithmetic, kept testable without a game process.</summary>
    public static class DifficultyRules {
        /// <summary>
        /// Tiers run from 0 to 7; tier inputs are clamped to this range everywhere below.
        /// </summary>
        public const int LastNamedTier = 7;
        /// <summary>
        /// The segment size is floored at 0.1 to avoid dividing by zero or a negative. Example:
        /// ambient 7.5 with 3 per segment gives floor(6.5 / 3) = 2; ambient 30 gives 9 and is
        /// clamped to 7.
        /// </summary>
        public static int NamedTier(float ambientLevel, float levelsPerSegment = 3f) {
            return Math.Max(0, Math.Min(LastNamedTier, (int)Math.Floor((ambientLevel - 1f) / Math.Max(.1f, levelsPerSegment))));
        }
        /// <summary>
        /// Mode 0 doubles the baseline, mode 1 multiplies it by 1.5, and other modes leave it as
        /// is; each tier then takes off 0.1 s, with a floor of 2 s. Example: baseline 5, mode 1,
        /// tier 3 gives 7.5 - 0.3 = 7.2.
        /// </summary>
        public static float PuzzleSeconds(float baseline, int mode, int tier) {
            float multiplier = mode == 0 ? 2f : mode == 1 ? 1.5f : 1f;
            return Math.Max(2f, baseline * multiplier - .1f * Math.Max(0, Math.Min(LastNamedTier, tier)));
        }
        /// <summary>
        /// Base speed is 1, 1.5 or 2 by mode, plus 0.1 per tier; mode 2 at tier 7 gives 2.7.
        /// </summary>
        public static float SurvivalSpeed(int mode, int tier) {
            float baseline = mode == 0 ? 1f : mode == 1 ? 1.5f : 2f;
            return baseline + .1f * Math.Max(0, Math.Min(LastNamedTier, tier));
        }
        /// <summary>
        /// Progress starts after a 0.8 s delay and has no upper clamp. Example: elapsed 2.8, speed
        /// 1.5, duration 6 gives 2 * 1.5 / 6 = 0.5.
        /// </summary>
        public static float SkiProgress(float elapsed, float duration, float speed) {
            return Math.Max(0f, elapsed - .8f) * speed / duration;
        }
    }
    /// <summary>Turns the nailgun and spear shots of MICRO bodies into cursor and
    /// toolbar shots; the cursor shot deals half damage.</summary>
    internal static class DigitalWeapons {
        /// <summary>
        /// Null means the current shot is not a MICRO shot. It is per thread, and Nail and Spear
        /// restore the previous value, so nested calls cannot leave a stale tag.
        /// </summary>
        [ThreadStatic] private static DigitalWeaponKind? firing;
        private static UnityEngine.GameObject cursorEffect;
        private static UnityEngine.GameObject toolbarEffect;
        private static UnityEngine.GameObject trailEffect;
        /// <summary>
        /// Inactive root that parents every effect template.
        /// </summary>
        private static UnityEngine.GameObject templates;
        private static UnityEngine.Sprite cursorSprite;
        private static UnityEngine.Sprite toolbarSprite;

        /// <summary>
        /// Effect must only be called after templates exists, which is why templates is created
        /// before the first call. Effect chooses Kind by whether the name contains "Cursor" and
        /// adds an EffectDef to the pack for each template.
        /// </summary>
        internal static void Build(RoR2.ContentManagement.ContentPack pack) {
            UnityEngine.GameObject Effect(string name, UnityEngine.Sprite sprite) {
                UnityEngine.GameObject effect = new UnityEngine.GameObject(name);
                effect.transform.SetParent(templates.transform, false);
                effect.AddComponent<RoR2.EffectComponent>();
                effect.AddComponent<RoR2.VFXAttributes>();
                DigitalShotEffect visual = effect.AddComponent<DigitalShotEffect>();
                visual.Image = sprite;
                visual.Kind = name.Contains("Cursor") ? DigitalWeaponKind.Cursor : DigitalWeaponKind.Toolbar;
                pack.effectDefs.Add(new RoR2.EffectDef[] { new RoR2.EffectDef(effect) });
                return effect;
            }

            UnityEngine.Texture2D cursor = DesktopUI.Cursor;
            cursorSprite = UnityEngine.Sprite.Create(cursor, new UnityEngine.Rect(0, 0, cursor.width, cursor.height), new UnityEngine.Vector2(.5f, .5f), 32f);
            // Toolbar icon drawn in code: a 2-pixel white border, a blue strip on rows 15..21,
            // which sit at the top because texture rows count up from the bottom, and grey below.
            UnityEngine.Texture2D iconSource = new UnityEngine.Texture2D(128, 24, UnityEngine.TextureFormat.RGBA32, false) { filterMode = UnityEngine.FilterMode.Point };
            for (int y = 0; y < 24; y++) for (int x = 0; x < 128; x++) {
                // White border, blue title strip on top, grey body below.
                iconSource.SetPixel(x, y, x < 2 || y < 2 || x > 125 || y > 21 ? UnityEngine.Color.white : y > 14 ? new UnityEngine.Color(.05f, .05f, .5f) : new UnityEngine.Color(.75f, .75f, .75f));
            }
            // Uploads the pixels set above so the sprite shows them.
            iconSource.Apply();
            toolbarSprite = UnityEngine.Sprite.Create(iconSource, new UnityEngine.Rect(0, 0, 128, 24), new UnityEngine.Vector2(.5f, .5f), 100f);

            templates = new UnityEngine.GameObject("MICRO effect templates");
            // An inactive parent keeps template scripts from running; DontDestroyOnLoad keeps the
            // templates across scene loads.
            templates.SetActive(false);
            UnityEngine.Object.DontDestroyOnLoad(templates);
            trailEffect = Effect("MICROCursorTrail", cursorSprite);
            // The trail reuses the Effect helper, but DigitalShotEffect is removed immediately
            // rather than at frame end and replaced by DigitalTrailVisual.
            UnityEngine.Object.DestroyImmediate(trailEffect.GetComponent<DigitalShotEffect>());
            trailEffect.AddComponent<DigitalTrailVisual>().Image = cursorSprite;

            cursorEffect = Effect("MICROCursorTracer", cursorSprite);
            toolbarEffect = Effect("MICROToolbarTracer", toolbarSprite);
            // Registers a default profile for each weapon kind using the sprites and tracer
            // effects built above.
            DigitalProjectiles.Register(new DigitalProjectileProfile("cursor.classic", DigitalWeaponKind.Cursor, cursorSprite, null, cursorEffect, null));
            DigitalProjectiles.Register(new DigitalProjectileProfile("toolbar.classic", DigitalWeaponKind.Toolbar, toolbarSprite, null, toolbarEffect, null));
        }

        /// <summary>
        /// Dispose removes exactly these nine hooks, so any hook added here must also be removed
        /// there.
        /// </summary>
        internal static void Install() {
            On.EntityStates.EntityState.GetModelAnimator += WeaponAnimator;
            On.EntityStates.EntityState.TryGetModelAnimator += TryWeaponAnimator;
            On.RoR2.CharacterMotor.UpdateVelocity += Velocity;
            On.EntityStates.Toolbot.BaseNailgunState.FireBullet += Nail;
            On.EntityStates.GenericBulletBaseState.FireBullet += Spear;
            On.RoR2.BulletAttack.Fire += Fire;
            // MICRO fires single shots, so the nailgun's final burst is skipped.
            On.RoR2.EntityStateMachine.SetNextState += SkipReleaseBurst;
            On.EntityStates.Toolbot.BaseNailgunState.OnEnter += NailEnter;
            On.EntityStates.GenericBulletBaseState.OnEnter += BulletEnter;
        }

        /// <summary>
        /// On MICRO bodies, a transition into NailgunFinalBurst goes to the main state instead;
        /// every other transition passes through.
        /// </summary>
        private static void SkipReleaseBurst(On.RoR2.EntityStateMachine.orig_SetNextState orig, RoR2.EntityStateMachine machine, EntityStates.EntityState next) {
            if (next is EntityStates.Toolbot.NailgunFinalBurst && machine.GetComponent<MicroController>())
                machine.SetNextStateToMain();
            else orig(machine, next);
        }

        /// <summary>
        /// Returns null unless the machine's custom name passes MicroRules and the body has a
        /// MicroController and a model transform.
        /// </summary>
        private static UnityEngine.Animator SecondaryAnimator(EntityStates.EntityState state) {
            if (!state.outer || !MicroRules.SecondaryAnimationMachine(state.outer.customName)) return null;
            RoR2.CharacterBody body = state.outer.GetComponent<RoR2.CharacterBody>();
            if (!body || !body.GetComponent<MicroController>() || !body.modelLocator || !body.modelLocator.modelTransform) return null;
            return body.modelLocator.modelTransform.GetComponent<MicroModel>()?.SecondaryAnimator;
        }

        // States on MICRO's secondary machines animate on the model's secondary animator.
        private static UnityEngine.Animator WeaponAnimator(On.EntityStates.EntityState.orig_GetModelAnimator orig, EntityStates.EntityState state) {
            UnityEngine.Animator secondary = SecondaryAnimator(state);
            return secondary ? secondary : orig(state);
        }

        /// <summary>
        /// Applies the same redirect as WeaponAnimator so both animator lookups agree.
        /// </summary>
        private static bool TryWeaponAnimator(On.EntityStates.EntityState.orig_TryGetModelAnimator orig, EntityStates.EntityState state, out UnityEngine.Animator animator) {
            UnityEngine.Animator secondary = SecondaryAnimator(state);
            if (secondary) { animator = secondary; return true; }
            return orig(state, out animator);
        }

        /// <summary>
        /// Acts only on states that implement both interfaces, run on a MICRO body and were started
        /// from the secondary slot. It forces a single right-hand muzzle and re-finds its
        /// transform.
        /// </summary>
        private static void Hand(EntityStates.EntityState state) {
            if (!(state is EntityStates.Toolbot.IToolbotPrimarySkillState primary) || !(state is EntityStates.ISkillState skill)) return;
            RoR2.CharacterBody body = state.outer.GetComponent<RoR2.CharacterBody>();
            if (!body || !body.GetComponent<MicroController>() || skill.activatorSkillSlot != body.skillLocator.secondary) return;
            primary.currentHand = 1;
            primary.isInDualWield = false;
            primary.muzzleName = "DualWieldMuzzleR";
            // GenericBulletBaseState keeps its own muzzle name, so it is set separately.
            if (state is EntityStates.GenericBulletBaseState bullet) bullet.muzzleName = primary.muzzleName;
            ChildLocator locator = body.modelLocator.modelTransform.GetComponent<ChildLocator>();
            if (locator) primary.muzzleTransform = locator.FindChild(primary.muzzleName);
        }

        /// <summary>
        /// The nailgun's hand is set after its OnEnter and overrides what that set; the bullet
        /// state's hand is set before its OnEnter, so OnEnter runs with it. Both are set again on
        /// each shot.
        /// </summary>
        private static void NailEnter(On.EntityStates.Toolbot.BaseNailgunState.orig_OnEnter orig, EntityStates.Toolbot.BaseNailgunState state) { orig(state); Hand(state); }
        private static void BulletEnter(On.EntityStates.GenericBulletBaseState.orig_OnEnter orig, EntityStates.GenericBulletBaseState state) { Hand(state); orig(state); }

        /// <summary>
        /// Tags this shot as Cursor for MICRO bodies; the finally block restores the tag even if
        /// the original call throws.
        /// </summary>
        private static void Nail(On.EntityStates.Toolbot.BaseNailgunState.orig_FireBullet orig, EntityStates.Toolbot.BaseNailgunState state, UnityEngine.Ray ray, int count, float pitch, float yaw) {
            Hand(state);
            DigitalWeaponKind? previous = firing;
            if (state.outer.GetComponent<MicroController>()) firing = DigitalWeaponKind.Cursor;
            try { orig(state, ray, count, pitch, yaw); } finally { firing = previous; }
        }

        private static void Spear(On.EntityStates.GenericBulletBaseState.orig_FireBullet orig, EntityStates.GenericBulletBaseState state, UnityEngine.Ray ray) {
            Hand(state);
            DigitalWeaponKind? previous = firing;
            // Only FireSpear from a MICRO body is tagged Toolbar; other bullet states get the hand
            // change but keep the current tag.
            if (state is EntityStates.Toolbot.FireSpear && state.outer.GetComponent<MicroController>()) firing = DigitalWeaponKind.Toolbar;
            try { orig(state, ray); } finally { firing = previous; }
        }

        /// <summary>
        /// A browsing MICRO fires nothing. Cursor shots deal half damage for this call only; for
        /// example, 12 becomes 6 and is restored to 12 afterwards. Because FireSelected reads
        /// bullet.damage, profile projectiles get the halved value too.
        /// </summary>
        private static void Fire(On.RoR2.BulletAttack.orig_Fire orig, RoR2.BulletAttack bullet) {
            MicroController tagged = bullet.owner ? bullet.owner.GetComponent<MicroController>() : null;
            if (tagged && tagged.Browsing) return;
            float nailDamage = bullet.damage;
            if (tagged && firing == DigitalWeaponKind.Cursor) bullet.damage *= .5f;
            try { FireSelected(orig, bullet); } finally { bullet.damage = nailDamage; }
        }

        /// <summary>
        /// While browsing, the original is skipped and velocity and move direction are zeroed.
        /// While scrolling, the original runs first, then horizontal x and z are replaced by
        /// ScrollVelocity and the original's y is kept.
        /// </summary>
        private static void Velocity(On.RoR2.CharacterMotor.orig_UpdateVelocity orig, RoR2.CharacterMotor motor, ref UnityEngine.Vector3 velocity, float delta) {
            MicroController controller = motor.GetComponent<MicroController>();
            if (controller && controller.Browsing) { velocity = UnityEngine.Vector3.zero; motor.moveDirection = UnityEngine.Vector3.zero; return; }
            if (!controller || !controller.Scrolling) { orig(motor, ref velocity, delta); return; }
            orig(motor, ref velocity, delta);
            velocity.x = controller.ScrollVelocity.x;
            velocity.z = controller.ScrollVelocity.z;
        }

        /// <summary>
        /// The life value travels in genericFloat, and the body reference lets the visual choose
        /// that body's cursor icon.
        /// </summary>
        internal static void TrailVisual(RoR2.CharacterBody body, UnityEngine.Vector3 point, float life) {
            RoR2.EffectData data = new RoR2.EffectData { origin = point, genericFloat = life };
            data.SetNetworkedObjectReference(body.gameObject);
            RoR2.EffectManager.SpawnEffect(trailEffect, data, true);
        }

        internal static void TrailHit(RoR2.CharacterBody owner, RoR2.HealthComponent target, UnityEngine.Vector3 point) {
            // Half of the nailgun's per-shot damage, matching the halved cursor shot; crit is
            // rolled once and shared by both paths.
            float damage = owner.damage * EntityStates.Toolbot.BaseNailgunState.damageCoefficient * .5f;
            DigitalProjectileProfile profile = DigitalProjectiles.Get(owner.master, DigitalWeaponKind.Cursor);
            bool crit = RoR2.Util.CheckRoll(owner.crit, owner.master);
            // A profile with a projectile fires it from the point toward the target's core and
            // skips direct damage.
            if (profile != null && profile.ProjectilePrefab) {
                RoR2.Projectile.ProjectileManager.instance.FireProjectile(new RoR2.Projectile.FireProjectileInfo {
                    projectilePrefab = profile.ProjectilePrefab, position = point,
                    rotation = RoR2.Util.QuaternionSafeLookRotation(target.body.corePosition - point), target = target.body.gameObject,
                    owner = owner.gameObject, damage = damage, crit = crit,
                });
                return;
            }
            RoR2.DamageInfo info = new RoR2.DamageInfo {
                attacker = owner.gameObject, inflictor = owner.gameObject, damage = damage, crit = crit,
                procCoefficient = EntityStates.Toolbot.BaseNailgunState.procCoefficient, position = target.body.corePosition,
                damageType = RoR2.DamageType.Generic,
            };
            target.TakeDamage(info);
            // A rejected hit raises no on-hit events and no contact effect.
            if (info.rejected) return;
            RoR2.GlobalEventManager.instance.OnHitEnemy(info, target.gameObject);
            RoR2.GlobalEventManager.instance.OnHitAll(info, target.gameObject);
            profile?.ContactEffect?.Invoke(owner, target, info);
        }

        // A selected profile either fires its own projectile or swaps in its tracer.
        private static void FireSelected(On.RoR2.BulletAttack.orig_Fire orig, RoR2.BulletAttack bullet) {
            // Untagged shots and shots from non-MICRO owners go through unchanged.
            MicroController controller = bullet.owner ? bullet.owner.GetComponent<MicroController>() : null;
            if (!controller || firing == null) { orig(bullet); return; }
            DigitalProjectileProfile profile = DigitalProjectiles.Get(controller.Body.master, firing.Value);
            if (profile == null) { orig(bullet); return; }
            // A profile projectile replaces the bullet entirely, and it is spawned only on the
            // owner's authority or on the server.
            if (profile.ProjectilePrefab) {
                if (controller.hasAuthority || UnityEngine.Networking.NetworkServer.active) RoR2.Projectile.ProjectileManager.instance.FireProjectile(new RoR2.Projectile.FireProjectileInfo {
                    projectilePrefab = profile.ProjectilePrefab, position = bullet.origin, rotation = RoR2.Util.QuaternionSafeLookRotation(bullet.aimVector),
                    owner = bullet.owner, damage = bullet.damage, force = bullet.force, crit = bullet.isCrit,
                });
                return;
            }
            UnityEngine.GameObject stock = bullet.tracerEffectPrefab;
            try {
                // Tracer order is the profile's own tracer, then the built-in one for the weapon
                // kind; the stock tracer is restored even if firing throws.
                bullet.tracerEffectPrefab = profile.TracerPrefab ? profile.TracerPrefab : firing == DigitalWeaponKind.Cursor ? cursorEffect : toolbarEffect;
                orig(bullet);
            } finally { bullet.tracerEffectPrefab = stock; }
        }

        /// <summary>
        /// Besides unhooking, it destroys the templates and the toolbar texture created in Build;
        /// the cursor texture comes from DesktopUI and is left alone.
        /// </summary>
        internal static void Dispose() {
            On.EntityStates.EntityState.GetModelAnimator -= WeaponAnimator;
            On.EntityStates.EntityState.TryGetModelAnimator -= TryWeaponAnimator;
            On.RoR2.CharacterMotor.UpdateVelocity -= Velocity;
            On.EntityStates.Toolbot.BaseNailgunState.FireBullet -= Nail;
            On.EntityStates.GenericBulletBaseState.FireBullet -= Spear;
            On.RoR2.BulletAttack.Fire -= Fire;
            On.RoR2.EntityStateMachine.SetNextState -= SkipReleaseBurst;
            On.EntityStates.Toolbot.BaseNailgunState.OnEnter -= NailEnter;
            On.EntityStates.GenericBulletBaseState.OnEnter -= BulletEnter;
            if (cursorEffect) UnityEngine.Object.Destroy(cursorEffect);
            if (toolbarEffect) UnityEngine.Object.Destroy(toolbarEffect);
            if (templates) UnityEngine.Object.Destroy(templates);
            if (toolbarSprite) UnityEngine.Object.Destroy(toolbarSprite.texture);
        }
    }

    /// <summary>Client-side visual that slides the shot's icon from the effect's start
    /// to its origin; it never deals damage.</summary>
    public sealed class DigitalShotEffect : UnityEngine.MonoBehaviour {
        public UnityEngine.Sprite Image;
        public DigitalWeaponKind Kind;
        UnityEngine.SpriteRenderer picture;
        UnityEngine.Vector3 start;
        UnityEngine.Vector3 end;
        float age;

        /// <summary>
        /// Animates from the effect's start to its origin; the icon comes from the shooter's
        /// profile when rootObject resolves to a body with a master, else Image.
        /// </summary>
        void Start() {
            RoR2.EffectData data = GetComponent<RoR2.EffectComponent>().effectData;
            start = data.start; end = data.origin;
            transform.position = start;
            UnityEngine.GameObject child = new UnityEngine.GameObject("Digital projectile");
            child.transform.SetParent(transform, false);
            picture = child.AddComponent<UnityEngine.SpriteRenderer>();
            RoR2.CharacterBody owner = data.rootObject ? data.rootObject.GetComponentInParent<RoR2.CharacterBody>() : null;
            DigitalProjectileProfile profile = owner && owner.master ? DigitalProjectiles.Get(owner.master, Kind) : null;
            picture.sprite = profile != null && profile.Icon ? profile.Icon : Image;
        }

        void Update() {
            age += UnityEngine.Time.deltaTime;
            // Reaches the end in 0.12 s, faces the main camera, and is destroyed after 0.14 s.
            transform.position = UnityEngine.Vector3.Lerp(start, end, UnityEngine.Mathf.Clamp01(age / .12f));
            if (picture && UnityEngine.Camera.main) picture.transform.rotation = UnityEngine.Camera.main.transform.rotation;
            if (age > .14f) UnityEngine.Object.Destroy(gameObject);
        }
    }

    /// <summary>
    /// Cursor icon that stays in place for the life given by the effect data, facing the camera at
    /// 1.5 times scale.
    /// </summary>
    public sealed class DigitalTrailVisual : UnityEngine.MonoBehaviour {
        public UnityEngine.Sprite Image; UnityEngine.SpriteRenderer picture;
        float age; float life;
        void Start() {
            RoR2.EffectData data = GetComponent<RoR2.EffectComponent>().effectData;
            life = data.genericFloat;
            RoR2.CharacterBody cursorBody = data.ResolveNetworkedObjectReference()?.GetComponent<RoR2.CharacterBody>();
            UnityEngine.Sprite icon = cursorBody && cursorBody.master ? DigitalProjectiles.Get(cursorBody.master, DigitalWeaponKind.Cursor)?.Icon : null;
            UnityEngine.GameObject child = new UnityEngine.GameObject("Cursor"); picture = child.AddComponent<UnityEngine.SpriteRenderer>();
            picture.transform.SetParent(transform, false);
            picture.sprite = icon ? icon : Image;
            picture.transform.localScale = UnityEngine.Vector3.one * 1.5f;
        }
        void Update() {
            age += UnityEngine.Time.deltaTime;
            if (picture && UnityEngine.Camera.main) {
                picture.transform.rotation = UnityEngine.Camera.main.transform.rotation;
                // Fades over the last 0.4 s; with life 1 the alpha is 0.5 at age 0.8.
                picture.color = new UnityEngine.Color(1f, 1f, 1f, UnityEngine.Mathf.Clamp01((life - age) / .4f));
            }
            if (age >= life) UnityEngine.Object.Destroy(gameObject);
        }
    }
}
