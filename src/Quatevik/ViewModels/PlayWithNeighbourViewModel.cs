/*
 * Drives a two-player board game played on one device. Navigation parameters set the colours and
 * create both players. Each turn then flows from RollDice through PlayGame, which releases a
 * locked coin, hands selection to BoxTapped, or falls through ContinueOrSwitch to SwitchPlayer.
 * ValidatePlayerCoinMovement checks each move against the mover's linked path of boxes before
 * MoveCoin relocates the coin, captures opponent coins and detects a win. Turn state lives in
 * CurrentPlayer, DieValue, IsCoinSelectable and the CanPlayerNRoll flags, which these methods read
 * and reset between steps, and Player2's IsComputer flag is what the code uses to tell the two
 * sides apart.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Input;
using Quatevik.Components;
using Quatevik.Models;
using Prism.Navigation;
using Xamarin.Forms;

namespace Quatevik.ViewModels
{
	public class PlayWithNeighbourViewModel : BasePlayViewModel
	{
		#region Public Properties

		private string _boardColor = "#FFFF0000";
		public string BoardColor
		{
			get => _boardColor;
			set
			{
				if (string.Equals(_boardColor, value, StringComparison.Ordinal))
					return;

				_boardColor = value;
				RaisePropertyChanged(nameof(BoardColor));
			}
		}

		/// <summary>
		/// Coin colours are hex strings that Initialize turns into Color values with Color.FromHex
		/// when it creates the players, so changing them later does not recolour an existing
		/// player's CoinColor.
		/// </summary>
		private string _player1CoinColor = "#FF0000FF";
		public string Player1CoinColor
		{
			get => _player1CoinColor;
			set
			{
				if (string.Equals(_player1CoinColor, value, StringComparison.Ordinal))
					return;

				_player1CoinColor = value;
				RaisePropertyChanged(nameof(Player1CoinColor));
			}
		}

		private string _player2CoinColor = "#FFFF0000";
		public string Player2CoinColor
		{
			get => _player2CoinColor;
			set
			{
				if (string.Equals(_player2CoinColor, value, StringComparison.Ordinal))
					return;

				_player2CoinColor = value;
				RaisePropertyChanged(nameof(Player2CoinColor));
			}
		}

		/// <summary>
		/// This is derived from CurrentPlayer by comparing PlayerId values, so it is meaningful
		/// only after Initialize has assigned both players.
		/// </summary>
		public bool IsPlayer1Turn
		{
			get => CurrentPlayer.PlayerId == Player1.PlayerId;
		}

		private Player _currentPlayer;
		public Player CurrentPlayer
		{
			get => _currentPlayer;
			set
			{
				if (Equals(_currentPlayer, value))
					return;
				_currentPlayer = value;
				// IsPlayer1Turn has no setter or backing field of its own, so its change is
				// announced here whenever the current player changes.
				RaisePropertyChanged(nameof(IsPlayer1Turn));
				RaisePropertyChanged(nameof(CurrentPlayer));
			}
		}

		private string _userMessage;

		public string UserMessage
		{
			get => _userMessage;
			set
			{
				if (string.Equals(_userMessage, value, StringComparison.Ordinal))
					return;

				_userMessage = value;
				RaisePropertyChanged(nameof(UserMessage));
			}
		}

		private bool _canPlayer1Roll;

		public bool CanPlayer1Roll
		{
			get => _canPlayer1Roll;
			set
			{
				if (_canPlayer1Roll == value)
					return;
				_canPlayer1Roll = value;

				RaisePropertyChanged(nameof(CanPlayer1Roll));
			}
		}

		private bool _canPlayer2Roll;

		public bool CanPlayer2Roll
		{
			get => _canPlayer2Roll;
			set
			{
				if (_canPlayer2Roll == value)
					return;
				_canPlayer2Roll = value;

				RaisePropertyChanged(nameof(CanPlayer2Roll));
			}
		}

		/// <summary>
		/// While rolling, this changes on every animation step; the value left by the last of the
		/// six draws is the roll the game logic uses.
		/// </summary>
		private int _dieValue;
		public int DieValue
		{
			get => _dieValue;
			set
			{
				if (_dieValue == value)
					return;
				_dieValue = value;
				RaisePropertyChanged(nameof(DieValue));              
			}
		}

		private int _rotation;
		public int Rotation
		{
			get => _rotation;
			set
			{
				if (_rotation == value)
					return;
				_rotation = value;

				RaisePropertyChanged(nameof(Rotation));
			}
		}

		private int _translationX;
		public int TranslationX
		{
			get => _translationX;
			set
			{
				if (_translationX == value)
					return;
				_translationX = value;

				RaisePropertyChanged(nameof(TranslationX));
			}
		}

		private int _translationY;
		public int TranslationY
		{
			get => _translationY;
			set
			{
				if (_translationY == value)
					return;
				_translationY = value;

				RaisePropertyChanged(nameof(TranslationY));
			}
		}

		private bool _isRolling;
		public bool IsRolling
		{
			get => _isRolling;
			set
			{
				if (_isRolling == value)
					return;
				_isRolling = value;

				RaisePropertyChanged(nameof(IsRolling));
			}
		}

		/// <summary>
		/// This gates BoxTapped. Taps are ignored unless ChooseCoinToMove, or a failed selection
		/// with other moves still open, has set it to true.
		/// </summary>
		private bool _isCoinSelectable;
		public bool IsCoinSelectable
		{
			get => _isCoinSelectable;
			set
			{
				if (_isCoinSelectable == value)
					return;
				_isCoinSelectable = value;

				RaisePropertyChanged(nameof(IsCoinSelectable));
			}
		}
        #region Commands

        /// <summary>
        /// Each read of these properties builds a new Command whose async lambda runs without being
        /// awaited by whoever executes the command.
        /// </summary>
        public ICommand RollCommand => new Command(async () => await RollDice());
        public ICommand BoxTappedCommand => new Command<Box>(async (box) => await BoxTapped(box));

        #endregion


        #endregion

        #region Constructors

        public PlayWithNeighbourViewModel()
		{
		}

		#endregion

		#region Overrided Methods

		public override async void Initialize(INavigationParameters parameters)
		{
			CanNavigate = true;

			base.Initialize(parameters);

			// Only a new navigation builds the players and board, so returning to the page keeps
			// the game in progress.
			if (parameters != null && IsNewNavigation(parameters))
			{
				// The setup runs on a worker thread, so the property-change notifications below
				// are raised off the main thread.
				await Task.Run(() =>
				{
					// Get Parameters if present
					if (parameters.TryGetValue(nameof(BoardColor), out string newBoardColor))
					{
						BoardColor = newBoardColor;
					}

					if (parameters.TryGetValue(nameof(Player1CoinColor), out string player1CoinColor))
					{
						Player1CoinColor = player1CoinColor;
					}

					if (parameters.TryGetValue(nameof(Player2CoinColor), out string player2CoinColor))
					{
						Player2CoinColor = player2CoinColor;
					}

					// Init
					Player1 = new Player
					{
						PlayerId = Guid.NewGuid(),
						Name = "Player 1",
						CoinColor = Color.FromHex(Player1CoinColor),
						Coins = new System.Collections.ObjectModel.ObservableCollection<Coin>(),
						IsComputer = false
					};

					Player2 = new Player
					{
						PlayerId = Guid.NewGuid(),
						Name = "Player 2",
						CoinColor = Color.FromHex(Player2CoinColor),
						Coins = new System.Collections.ObjectModel.ObservableCollection<Coin>(),
						IsComputer = true
					};

					// Player 1 always moves first and only their roll is enabled; DieValue starts
					// at 1 as the face shown.
					CurrentPlayer = Player1;
					CanPlayer1Roll = true;
					UserMessage = $"{CurrentPlayer.Name} turn. Roll the Dice";
					DieValue = 1;

					AddPath();
					InitializeCoins(Player1.CoinColor, Player2.CoinColor);
				});
			}
		}

		#endregion

		#region Private Methods

		/// <summary>
		/// Walks dieValue steps along the mover's path and applies the box rules at the
		/// destination. Pass checkingMovement as true to probe silently, without the message and
		/// delay.
		/// </summary>
		private async Task<bool> ValidatePlayerCoinMovement(int dieValue, Player currentPlayer, LinkedListNode<Box> currentNode, bool checkingMovement = false)
		{
			try
			{
				bool canMove = false;

				LinkedListNode<Box> destinationNode = currentNode;

				// Find destination Node and validate
				for (int i = 1; i <= dieValue; i++)
				{
					destinationNode = destinationNode.Next;

					if (destinationNode == null)
					{
						// Running off the end counts as finishing only on the final step. For
						// example, from the last node a roll of 1 gives true, while a roll of 2
						// runs off at step 1 and gives false.
						return i == dieValue;
					}
				}

				//check if the destination node is Inner Block, if yes then player should kill the opponent atleast once to move inside home block.
				if (destinationNode.Value.IsInnerBlock && !currentPlayer.CanGoInnerBlock)
				{
					// Probing calls from CheckIfMovementPossible skip the message and the delay,
					// so scanning every coin stays quiet and fast.
					if (!checkingMovement) // show the note only if actual movement
					{
						Device.BeginInvokeOnMainThread(() =>
						{
							SetUserMessage($"You should kill the opponent atleast once to enter the inner block.");
						});

						// The 3-second wait keeps the note visible before the caller goes on to
						// its next step.
						await Task.Delay(3000);
					}

					return false;
				}

				//Check if the destination home box is free of the player's own coins
				if (destinationNode.Value.IsHome)
				{
					// DH, LHL and LHR are judged as one group. DH is always checked, plus LHL for
					// the IsComputer side or LHR for the other.
					if ((destinationNode.Value == DH_Box || destinationNode.Value == LHL_Box || destinationNode.Value == LHR_Box))
					{
						// A home box passes when it is empty or when every coin on it has
						// IsPlayerCoin different from the mover's IsComputer, the same test
						// BoxTapped uses to accept the mover's own coins.
						canMove = (!DH_Box.HasCoin || DH_Box.Coins.All(c => c.IsPlayerCoin != currentPlayer.IsComputer));

						if (currentPlayer.IsComputer)
							canMove = canMove && (!LHL_Box.HasCoin || LHL_Box.Coins.All(c => c.IsPlayerCoin != currentPlayer.IsComputer));
						else
							canMove = canMove && (!LHR_Box.HasCoin || LHR_Box.Coins.All(c => c.IsPlayerCoin != currentPlayer.IsComputer));
					}
					else
						canMove = !destinationNode.Value.HasCoin || destinationNode.Value.Coins.All(c => c.IsPlayerCoin != currentPlayer.IsComputer);
				}
				else
				{
					// normal block movement
					canMove = !destinationNode.Value.HasCoin || destinationNode.Value.Coins.All(c => c.IsPlayerCoin == currentPlayer.IsComputer) || destinationNode.Value.IsMultipleCoinsAllowed;
				}

				// For ordinary boxes, the move is allowed when the box is empty, when every coin
				// there belongs to the other side (a capture), or when the box allows multiple
				// coins.
				return canMove;
			}
			catch (Exception ex)
			{
				Telemetry.TrackException($"{nameof(PlayWithNeighbourViewModel)}.{nameof(ContinueOrSwitch)}", ex);
				return false;
			}
		}

		/// <summary>
		/// Moves the coin dieValue steps and returns true only when it captured coins, which
		/// BoxTapped turns into inner-block access and an extra roll.
		/// </summary>
		private async Task<bool> MoveCoin(int dieValue, Player player, LinkedListNode<Box> currentNode)
		{
			try
			{
				bool isDone = false;
				bool killed = false;

				// The coin leaves its box before the walk, so it is off the board while it moves
				// and is absent from the source box even if a later step throws.
				Coin coinToMove = currentNode.Value.RemoveCoin();

				for (int i = 1; i <= dieValue; i++)
				{
					currentNode = currentNode.Next;

					// The path end is treated as reached only when the node runs out exactly on
					// the last step, matching the rule ValidatePlayerCoinMovement already checked.
					if (currentNode == null && i == dieValue)
					{
						isDone = true;
					}
				}

				if (isDone)
				{
					// Reached Home
					await Device.InvokeOnMainThreadAsync(async () =>
					{
						// The coin is written back at the same index so the ObservableCollection
						// raises a replace notification and bound views refresh the changed coin.
						if (player.IsComputer)
						{
							int index = Player2.Coins.IndexOf(coinToMove);
							coinToMove.IsCompleted = true;
							Player2.Coins[index] = coinToMove;
						}
						else
						{
							int index = Player1.Coins.IndexOf(coinToMove);
							coinToMove.IsCompleted = true;
							Player1.Coins[index] = coinToMove;
						}
					});

					Player currentPlayer = player.IsComputer ? Player2 : Player1;

					// The side wins once every coin in its list is marked completed.
					if (currentPlayer.Coins.All(c => c.IsCompleted))
					{
						//Game Over

						string message = $"Congratulations! {CurrentPlayer.Name} won the game.";
						SetUserMessage(message);

						await PageDialogService.DisplayAlertAsync("Game Over", message, "Ok");

						// Telemetry
						var properties = new System.Collections.Generic.Dictionary<string, string>
						{
							{ "GameWinner", CurrentPlayer.Name }
						};
						Telemetry.TrackEvent($"{nameof(PlayWithNeighbourViewModel)}.{nameof(MoveCoin)}", properties);

						// After the alert is closed, the game leaves for the root page.
						NavigateToRootPage();
					}
				}
				else
				{
					// A capture needs an opposing coin on a box that is not a home box. Every coin
					// on the box is then removed and locked back into its owner's list.
					if (currentNode.Value.HasCoin)
					{
						// Kill
						if (currentNode.Value.Coins.Any(c => c.IsPlayerCoin != coinToMove.IsPlayerCoin)
							&& !currentNode.Value.IsHome)
						{
							killed = true;

							// The count is taken once because each RemoveCoin call shrinks the
							// box.
							int coinsCount = currentNode.Value.CoinsCount;
							for (int i = 0; i < coinsCount; i++)
							{
								Coin coin = currentNode.Value.RemoveCoin();

								// The coin variable is declared inside the loop, so each queued
								// main-thread callback updates its own coin.
								Device.BeginInvokeOnMainThread(() =>
								{
									if (player.IsComputer)
									{
										int index = Player1.Coins.IndexOf(coin);
										coin.IsLocked = true;
										Player1.Coins[index] = coin;
									}
									else
									{
										int index = Player2.Coins.IndexOf(coin);
										coin.IsLocked = true;
										Player2.Coins[index] = coin;
									}
								});
							}
						}
					}

					// Move
					Device.BeginInvokeOnMainThread(() =>
					{
						// The coin is added through a queued main-thread call, so it may not yet
						// be on the box when MoveCoin returns.
						currentNode.Value.AddCoin(coinToMove);
					});
				}

				return killed;
			}
			catch (Exception ex)
			{
				Telemetry.TrackException($"{nameof(PlayWithNeighbourViewModel)}.{nameof(MoveCoin)}", ex);
				return false;
			}
		}

		/// <summary>
		/// Reports whether any of the mover's coins on the board could legally move dieValue steps,
		/// probing each occupied box silently.
		/// </summary>
		private async Task<bool> CheckIfMovementPossible(int dieValue, Player currentPlayer)
		{
			int coinsYetToStart = 0;
			int coinsEnded = 0;

			if (currentPlayer.IsComputer)
			{
				coinsYetToStart = Player2.Coins.Where(c => c.IsLocked).Count();
				coinsEnded = Player2.Coins.Where(c => c.IsCompleted).Count();
			}
			else
			{
				coinsYetToStart = Player1.Coins.Where(c => c.IsLocked).Count();
				coinsEnded = Player1.Coins.Where(c => c.IsCompleted).Count();
			}

			// Locked and completed coins count as already seen, so the scan stops early. For
			// example, with 2 locked and 1 completed it starts at 3 and ends once three on-board
			// coins are counted, treating 6 as the total.
			int coinsVisited = coinsYetToStart + coinsEnded;

			System.Collections.Generic.List<LinkedListNode<Box>> CoinsToMove = new System.Collections.Generic.List<LinkedListNode<Box>>();

			LinkedListNode<Box> currentNode = currentPlayer.IsComputer ? Player2Nodes.First : Player1Nodes.First;

			// The loop stops when Next is null, so the final node of the path is never examined.
			for (; currentNode.Next != null && coinsVisited < 6; currentNode = currentNode.Next)
			{
				if (currentNode.Value.HasCoin && currentNode.Value.Coins.All(c => c.IsPlayerCoin != currentPlayer.IsComputer))
				{
					coinsVisited += currentNode.Value.CoinsCount;
					bool canMove = await ValidatePlayerCoinMovement(dieValue, currentPlayer, currentNode, true);
					if (canMove)
					{
						CoinsToMove.Add(currentNode);
					}
				}
			}

			return CoinsToMove.Any();
		}

		/// <summary>
		/// Hands the turn to the player: BoxTapped does the actual move once selection is enabled.
		/// </summary>
		private void ChooseCoinToMove()
		{
			string message = $"{CurrentPlayer.Name} - " +
				$"Select Coin to Move {DieValue}";

			SetUserMessage(message);
			IsCoinSelectable = true;
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Handles a tap while a coin is being chosen. The move is validated and performed, a
		/// capture grants an extra roll, a blocked coin with other moves available re-enables
		/// selection, and every other outcome goes to ContinueOrSwitch.
		/// </summary>
		public async Task BoxTapped(Box selectedBox)
		{
			try
			{
				if (IsCoinSelectable)
				{
					// Empty boxes, and boxes holding any coin from the other side, are rejected
					// while selection stays enabled.
					if (!selectedBox.HasCoin || selectedBox.Coins.Any(c => c.IsPlayerCoin == CurrentPlayer.IsComputer))
					{
						SetUserMessage("You could not move the selected coin. Select other Coin to move");
						return;
					}

					// Selection is cleared before the awaits so that further taps are ignored
					// while this move is processed.
					IsCoinSelectable = false;

					// The node is looked up in the current player's own path, because each side
					// walks a different linked list of the same boxes.
					var currentNode = IsPlayer1Turn ? Player1Nodes.Find(selectedBox) : Player2Nodes.Find(selectedBox);

					bool canMove = await ValidatePlayerCoinMovement(DieValue, CurrentPlayer, currentNode);
					if (canMove)
					{
						bool killed = await MoveCoin(DieValue, CurrentPlayer, currentNode);

						// A capture unlocks the inner block for that side for the rest of the game
						// and gives an extra roll instead of the normal turn rule.
						if (killed)
						{
							if (IsPlayer1Turn)
							{
								Player1.CanGoInnerBlock = true;
							}
							else
							{
								Player2.CanGoInnerBlock = true;
							}

							SetCanRoll(true);

							string message = $"{CurrentPlayer.Name} - Roll Dice Again";

							SetUserMessage(message);

							return;
						}
					}
					else
					{
						// A silent probe decides whether the player must pick another coin or
						// whether the turn simply passes.
						bool isMovementAvailable = await CheckIfMovementPossible(DieValue, CurrentPlayer);
						if (isMovementAvailable)
						{
							SetUserMessage($"{CurrentPlayer.Name} - You could not move the selected coin. Select other Coin to move");
							IsCoinSelectable = true;
							SetCanRoll(false);
							return;
						}
					}

					await ContinueOrSwitch();
				}
			}
			catch (Exception ex)
			{
				Telemetry.TrackException($"{nameof(PlayWithNeighbourViewModel)}.{nameof(BoxTapped)}", ex);
			}
		}

		private async Task ContinueOrSwitch()
		{
			try
			{
				// Rolls of 1, 5 and 6 give the same player another roll; every other value passes
				// the turn.
				if ((DieValue == 1 || DieValue == 5) || DieValue == 6)
				{
					string message = $"{CurrentPlayer.Name} - Roll Dice Again";

					SetUserMessage(message);

					SetCanRoll(true);
				}
				else
				{
					await SwitchPlayer();
				}
			}
			catch (Exception ex)
			{
				Telemetry.TrackException($"{nameof(PlayWithNeighbourViewModel)}.{nameof(ContinueOrSwitch)}", ex);
			}
		}

		// Main Game
		public async Task PlayGame()
		{
			// Rolling is disabled first so the roll cannot be started again while this turn is
			// being processed.
			SetCanRoll(false);

			await RollDice();

			if (!CurrentPlayer.IsGameStarted)
			{
				// A side must roll a 1 before its first move; any other roll passes the turn after
				// a short pause.
				if (DieValue != 1)
				{
					SetUserMessage($"Sorry! You have to get 1 to start game.");

					await Task.Delay(2000); // Wait for UI to complete

					await SwitchPlayer();
					return;
				}
				else
				{
					GameStarted();
				}
			}

			// Do Computation
			bool hasCoinsToRelease = IsPlayer1Turn ? Player1.Coins.Any(c => c.IsLocked) : Player2.Coins.Any(c => c.IsLocked);

			// Can release Coin
			if (hasCoinsToRelease)
			{
				// A 1 or 5 releases the first locked coin onto the side's starting box (AH_Box or
				// BH_Box) instead of asking for a move.
				if (DieValue == 1 || DieValue == 5)
				{
					// Release Coin or move
					if (IsPlayer1Turn)
					{
						// Release Coin
						Coin releaseCoin = Player1.Coins.FirstOrDefault(c => c.IsLocked);

						if (releaseCoin != null)
						{
							await Device.InvokeOnMainThreadAsync(async () =>
							{
								releaseCoin.IsLocked = false;
								int index = Player1.Coins.IndexOf(releaseCoin);
								Player1.Coins[index] = releaseCoin;

								AH_Box.AddCoin(releaseCoin);

								// ContinueOrSwitch runs inside the main-thread call, so after a
								// release a 5 grants another roll just as a 1 does.
								await ContinueOrSwitch();
							});
						}
						else
						{
							ChooseCoinToMove();
							return;
						}
					}
					else
					{
						// Release Coin
						Coin releaseCoin = Player2.Coins.FirstOrDefault(c => c.IsLocked);

						if (releaseCoin != null)
						{
							await Device.InvokeOnMainThreadAsync(async () =>
							{
								releaseCoin.IsLocked = false;
								int index = Player2.Coins.IndexOf(releaseCoin);
								Player2.Coins[index] = releaseCoin;

								BH_Box.AddCoin(releaseCoin);

								await ContinueOrSwitch();
							});
						}
						else
						{
							ChooseCoinToMove();
							return;
						}
					}
				}
				else
				{
					// With coins still locked but no releasing roll, the player chooses only if
					// some on-board coin can move; otherwise the turn rule applies.
					bool canMove = await CheckIfMovementPossible(DieValue, CurrentPlayer);
					if (canMove)
					{
						ChooseCoinToMove();
						return;
					}
					else
					{
						await ContinueOrSwitch();
					}
				}
			}
			else
			{
				bool canMove = await CheckIfMovementPossible(DieValue, CurrentPlayer);
				if (canMove)
				{
					ChooseCoinToMove();
					return;
				}
				else
				{
					await ContinueOrSwitch();
				}
			}
		}

		/// <summary>
		/// Animates six shake steps 300 ms apart and draws a new face each step. Callers are
		/// expected to disable rolling first, as PlayGame does.
		/// </summary>
		public async Task RollDice()
		{
			IsRolling = true;
			Random = new Random();

			for (int i = 1; i <= 6; i++)
			{
				// Every third step uses 27 degrees per step and the others use 53, giving 53, 106,
				// 81, 212, 265 and 162 degrees.
				Rotation = ((i % 3 == 0 ? 27 : 53) * i) % 360;

				switch (i)
				{
					case 1:
						TranslationX = -10;
						TranslationY = 5;
						break;

					case 2:
						TranslationX = -20;
						TranslationY = 0;
						break;

					case 3:
						TranslationX = -10;
						TranslationY = -5;
						break;

					case 4:
						TranslationX = 10;
						TranslationY = -5;
						break;

					case 5:
						TranslationX = 20;
						TranslationY = 0;
						break;

					case 6:
						TranslationX = 10;
						TranslationY = 5;
						break;
				}

				await Task.Delay(300);
				// Random.Next(1, 7) returns 1 through 6, since the upper bound is exclusive.
				DieValue = Random.Next(1, 7);
			}

			Rotation = 0;
			IsRolling = false;
		}

		/// <summary>
		/// Hands the turn to the other side and enables only that side's roll.
		/// </summary>
		public async Task SwitchPlayer()
		{
			if (CurrentPlayer.PlayerId == Player1.PlayerId)
			{
				CurrentPlayer = Player2;
				CanPlayer1Roll = false;
				CanPlayer2Roll = true;
			}
			else
			{
				CurrentPlayer = Player1;
				CanPlayer1Roll = true;
				CanPlayer2Roll = false;
			}

			UserMessage = $"{CurrentPlayer.Name} turn. Roll the Dice";
		}

		/// <summary>
		/// Marks the current side as started after its first 1 and reassigns CurrentPlayer to that
		/// same side.
		/// </summary>
		public void GameStarted()
		{
			if (IsPlayer1Turn)
			{
				Player1.IsGameStarted = true;
				CurrentPlayer = Player1;
			}
			else
			{
				Player2.IsGameStarted = true;
				CurrentPlayer = Player2;
			}
		}

		public void SetUserMessage(string message)
		{
			UserMessage = message;
			// Raising the change again notifies bindings even when the text is unchanged and the
			// setter returned early.
			RaisePropertyChanged(nameof(UserMessage));
		}

		/// <summary>
		/// Only the current player's roll flag is changed; the other side's flag is left as it is.
		/// </summary>
		public void SetCanRoll(bool canRoll)
		{
			if (CurrentPlayer.PlayerId == Player1.PlayerId)
			{
				CanPlayer1Roll = canRoll;
			}
			else
			{
				CanPlayer2Roll = canRoll;
			}
		}

		#endregion
	}
}
